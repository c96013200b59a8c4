Option Strict Off
Option Explicit On

''' <summary>
''' Lists the tradable contracts: local ones filtered as frmMarginTable filters them, or the
''' contracts of one foreign market. Double-click or OK passes the choice to whenThisFormClose:
''' (initiator, 1, code) for a local contract, (initiator, 2, "market/contract") for a foreign one.
''' </summary>
Public Class frmSearchContract
    Inherits System.Windows.Forms.Form

    Private Shared _form As frmSearchContract

    ''' <summary>
    ''' Returns the one open instance. On reuse the old callback is cleared, so callers set
    ''' whenThisFormClose and initiator after each call.
    ''' </summary>
    Public Shared Function getInstance() As frmSearchContract
        If IsNothing(_form) Then
            _form = New frmSearchContract
        Else
            _form.whenThisFormClose = Nothing
        End If
        Return _form
    End Function

    Public Delegate Sub onFormSearchContractClose(ByVal searchFrom As String, ByVal localForeign As Integer, ByVal rawContractName As String)
    Public whenThisFormClose As onFormSearchContractClose
    Public initiator As String

    ' True while lstContract holds foreign "market/contract" items.
    Dim listIsForeign As Boolean

    Private Sub frmSearchContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initComponentsLanguage()
            For i As Integer = 1 To 12
                cboMonth.Items.Add(langString(20 + i))
            Next
            cboMonth.SelectedIndex = Month(Today) - 1
            cboYear.Items.Add(CStr(Year(Today)))
            cboYear.Items.Add(CStr(Year(Today) + 1))
            cboYear.SelectedIndex = 0
            For i As Integer = 1 To ContractInformation.searchableType.Count
                cboCode.Items.Add(ContractInformation.searchableType.Item(i))
            Next
            ' "Others" must stay the last item; isShown tests for it by index.
            cboCode.Items.Add(langString(830))
            cboCode.SelectedIndex = 0
            If Not IsNothing(tradeFFMarketsColl) Then
                For i As Integer = 1 To tradeFFMarketsColl.Count
                    cboMarket.Items.Add(tradeFFMarketsColl.Item(i))
                Next
            End If
            If cboMarket.Items.Count > 0 Then cboMarket.SelectedIndex = 0 Else radioForeign.Enabled = False
            showContracts(False)
        Catch ex As Exception
            writeErrorLog("frmSearchContract", "frmSearchContract_Load", ex, "", "", False)
        End Try
    End Sub

    Private Sub initComponentsLanguage()
        Try
            Me.Text = langString(899)
            lblCode.Text = langString(678)
            lblMonth.Text = langString(679)
            lblYear.Text = langString(680)
            radioFutures.Text = langString(681)
            radioCallOpt.Text = langString(682)
            radioPutOpt.Text = langString(683)
            radioForeign.Text = langString(900)
            lblMarket.Text = langString(901)
            btnShowAll.Text = langString(684)
            btnFilter.Text = langString(685)
            btnOK.Text = langString(223)
            btnClose.Text = langString(238)
        Catch ex As Exception
            writeErrorLog("frmSearchContract", "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        showContracts(False)
    End Sub

    Private Sub btnShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAll.Click
        showContracts(True)
    End Sub

    Private Sub showContracts(ByVal showAll As Boolean)
        Try
            lstContract.Items.Clear()
            listIsForeign = radioForeign.Checked
            If listIsForeign Then
                For Each contract As String In ContractInformation.tradeContractsFF
                    If isObjectContainedInCollection(FFContractToMarketMapping, contract) Then
                        Dim market As String = CStr(FFContractToMarketMapping(contract))
                        If showAll OrElse market = CStr(cboMarket.SelectedItem) Then lstContract.Items.Add(market & "/" & contract)
                    End If
                Next
            Else
                ' 0 futures, 1 calls, 2 puts; each has its own month codes.
                Dim optionType As Integer
                Dim futMonth As String
                If radioCallOpt.Checked Then
                    optionType = 1
                    futMonth = ContractInformation.getOptionMonthCodeFromIndex(cboMonth.SelectedIndex, 0)
                ElseIf radioPutOpt.Checked Then
                    optionType = 2
                    futMonth = ContractInformation.getOptionMonthCodeFromIndex(cboMonth.SelectedIndex, 1)
                Else
                    optionType = 0
                    futMonth = ContractInformation.getFuturesMonthCodeFromIndex(cboMonth.SelectedIndex)
                End If
                Dim yearDigit As String = Strings.Right(CStr(cboYear.SelectedItem), 1)

                For Each contract As ContractInformation In ContractInformation.tradeContractsColl
                    If showAll OrElse isShown(contract.contractName, optionType, futMonth, yearDigit) Then lstContract.Items.Add(contract.contractName)
                Next
            End If
        Catch ex As Exception
            writeErrorLog("frmSearchContract", "showContracts", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' frmMarginTable.Filter's test. For a code: the name starts with it, has no "/", its month
    ''' code is second-to-last or fifth from the end and its year digit last or fourth from the
    ''' end; futures are the 5-character HSI/HHI/MHI/MCH names. For "Others": any other name with
    ''' the month code second-to-last and the year digit last.
    ''' </summary>
    Private Function isShown(ByVal name As String, ByVal optionType As Integer, ByVal futMonth As String, ByVal yearDigit As String) As Boolean
        Dim isIndexFutures As Boolean = name.StartsWith("HSI") Or name.StartsWith("HHI") Or name.StartsWith("MHI") Or name.StartsWith("MCH")
        If cboCode.SelectedIndex <> cboCode.Items.Count - 1 Then
            If name.Length < 5 OrElse InStr(name, "/") > 0 OrElse name.Substring(0, 3) <> CStr(cboCode.SelectedItem) Then Return False
            If Strings.Mid(name, name.Length - 1, 1) <> futMonth And Strings.Mid(name, name.Length - 4, 1) <> futMonth Then Return False
            If Strings.Right(name, 1) <> yearDigit And Strings.Mid(name, name.Length - 3, 1) <> yearDigit Then Return False
            If optionType = 0 Then Return name.Length = 5 And isIndexFutures
            Return name.Length <> 5
        End If
        If isIndexFutures OrElse name.Length < 2 OrElse Strings.Mid(name, name.Length - 1, 1) <> futMonth OrElse Strings.Right(name, 1) <> yearDigit Then Return False
        Return (name.Length = 5) = (optionType = 0)
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstContract.DoubleClick
        If lstContract.SelectedIndex < 0 Then Exit Sub
        Try
            If Not IsNothing(whenThisFormClose) Then whenThisFormClose.Invoke(initiator, If(listIsForeign, 2, 1), CStr(lstContract.SelectedItem))
        Catch ex As Exception
            writeErrorLog("frmSearchContract", "btnOK_Click", ex, "", "", False)
        Finally
            Me.Close()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSearchContract_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
    End Sub

End Class
