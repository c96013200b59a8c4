Option Strict Off
Option Explicit On

''' <summary>
''' The price chaser: shows a contract's live best bid and ask (kept monitored through
''' FastTrade_MonitorContract); Buy sends a limit order at the best ask, Sell at the best bid.
''' </summary>
Public Class frmFastTrade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The single shared window. It is cleared when the window closes, so getInstance then builds a
    ''' new one, and monitorContract compares it with Me to tell a closed window from the live one.
    ''' </summary>
    Private Shared _form As frmFastTrade

    ''' <summary>
    ''' The window is created lazily. After Closed has set _form to Nothing, the next call returns a
    ''' fresh form rather than the disposed one.
    ''' </summary>
    Public Shared Function getInstance() As frmFastTrade
        If IsNothing(_form) Then
            _form = New frmFastTrade
        End If
        Return _form
    End Function

    Private Sub frmFastTrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = langString(917)
            lblID.Text = langString(239)
            btnSearchID.Text = langString(240)
            lblAC.Text = langString(187)
            lblQuantity.Text = langString(189)
            lblBid.Text = langString(75)
            lblAsk.Text = langString(76)
            btnBuy.Text = langString(44)
            btnSell.Text = langString(45)

            ' The account list and default quantity come from shared settings. The timer then
            ' keeps the bid and ask labels in step with whatever FastTrade_MonitorContract names.
            frmPopUp_InputOrder.fillAccounts(cboEnterOrder_AC)
            txtEnterOrder_Quantity.Text = CStr(orderDefaultQuantity)
            timerPrice.Enabled = True
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "frmFastTrade_Load", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Monitors the contract (a foreign one under its request key) in place of the previous one,
    ''' which the main form may then drop.
    ''' </summary>
    Private Sub monitorContract(ByVal contract As String)
        Try
            ' A closed window (Leave can come after Closed) monitors nothing.
            If _form IsNot Me Then Exit Sub
            ' Local contracts are monitored under their own name; trade type 10 uses the FF
            ' request key built from the contract's market. An unchanged key returns at once, so
            ' repeated Enter, Leave and button calls neither add nor release anything.
            Dim key As String = contract
            If ContractInformation.getContractTradeType(contract) = 10 Then key = ContractInformation.generateFFRequestKey(CStr(FFContractToMarketMapping(contract)), contract)
            If key = FastTrade_MonitorContract Then Exit Sub

            Dim previous As String = FastTrade_MonitorContract
            ' A contract is added only when getActiveContract has no entry for the key. The
            ' previous key is released only after FastTrade_MonitorContract already holds the new
            ' one.
            If IsNothing(ContractInformation.getActiveContract(key)) Then addMonitorContract(key)
            FastTrade_MonitorContract = key
            If previous <> "" Then modFrmMain.removeUnusedContract(previous)
            showPrices()
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "monitorContract", ex, contract, "", False)
        End Try
    End Sub

    Private Sub showPrices()
        Dim contract As ContractInformation = Nothing
        ' An empty monitor key or an unknown contract blanks both labels, for example right after
        ' the window opens or after an ID that matches nothing.
        If FastTrade_MonitorContract <> "" Then contract = ContractInformation.getActiveContract(FastTrade_MonitorContract)
        If IsNothing(contract) Then
            lblBidPrice.Text = ""
            lblAskPrice.Text = ""
        Else
            lblBidPrice.Text = priceText(contract.contractB_P_1)
            lblAskPrice.Text = priceText(contract.contractA_P_1)
        End If
    End Sub

    Private Function priceText(ByVal price As Double) As String
        ' The constAOValue price is shown as "AO"; every other price is formatted by
        ' getAppropriateNumberFormat for its own size.
        If price = ContractInformation.constAOValue Then Return "AO"
        Return Format(price, getAppropriateNumberFormat(price))
    End Function

    Private Sub timerPrice_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerPrice.Tick
        Try
            showPrices()
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "timerPrice_Tick", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtEnterOrder_ID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_ID.KeyPress
        Try
            advancedUpdateTextBoxwWithPlusMinus(txtEnterOrder_ID, e, 11, 23, 0)
            ' Enter switches monitoring to the typed contract, after the key has gone through
            ' advancedUpdateTextBoxwWithPlusMinus.
            If isEnter(e.KeyChar) Then monitorContract(txtEnterOrder_ID.Text)
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "txtEnterOrder_ID_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtEnterOrder_ID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnterOrder_ID.Leave
        ' Leaving the box switches monitoring too. No Try is needed here because monitorContract
        ' catches and logs its own errors.
        monitorContract(txtEnterOrder_ID.Text)
    End Sub

    Private Sub txtEnterOrder_Quantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_Quantity.KeyPress
        Try
            advancedUpdateTextBoxwWithPlusMinus(txtEnterOrder_Quantity, e, 1, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "txtEnterOrder_Quantity_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnSearchID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchID.Click
        Dim frm As frmSearchContract = frmSearchContract.getInstance()
        frm.TopMost = True
        frm.whenThisFormClose = New frmSearchContract.onFormSearchContractClose(AddressOf notifiedFromSearchContract)
        frm.initiator = searchFromFastTrade
        frm.Show()
    End Sub

    Private Sub notifiedFromSearchContract(ByVal searchFrom As String, ByVal localForeign As Integer, ByVal rawContractName As String)
        If searchFrom = searchFromFastTrade Then
            ' Only the part after the last "/" is kept, e.g. "MKT/ABC" becomes "ABC". A name with
            ' no "/" stays whole, because LastIndexOf gives -1 and Substring(0) returns
            ' everything.
            txtEnterOrder_ID.Text = rawContractName.Substring(rawContractName.LastIndexOf("/") + 1)
            monitorContract(txtEnterOrder_ID.Text)
        End If
    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        Try
            monitorContract(txtEnterOrder_ID.Text)
            ' When the ID changed, monitorContract has already refreshed the labels, so the ask
            ' belongs to the typed contract. The label text is passed as it stands, even when it
            ' is "AO" or empty; 1 marks a buy.
            frmPopUp_InputOrder.sendFromFields(cboEnterOrder_AC.Text, txtEnterOrder_ID.Text, 1, lblAskPrice.Text, txtEnterOrder_Quantity.Text)
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "btnBuy_Click", ex, "", "", True)
        End Try
    End Sub

    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        Try
            monitorContract(txtEnterOrder_ID.Text)
            ' The mirror of Buy: side 0 and the best bid label as the price.
            frmPopUp_InputOrder.sendFromFields(cboEnterOrder_AC.Text, txtEnterOrder_ID.Text, 0, lblBidPrice.Text, txtEnterOrder_Quantity.Text)
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "btnSell_Click", ex, "", "", True)
        End Try
    End Sub

    Private Sub frmFastTrade_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' _form is cleared first, so a Leave event arriving after Closed exits monitorContract
            ' early. The timer then stops, and the monitored key is released once nothing points
            ' at it.
            _form = Nothing
            timerPrice.Enabled = False
            Dim previous As String = FastTrade_MonitorContract
            FastTrade_MonitorContract = ""
            If previous <> "" Then modFrmMain.removeUnusedContract(previous)
        Catch ex As Exception
            writeErrorLog("frmFastTrade", "frmFastTrade_Closed", ex, "", "", False)
        End Try
    End Sub

End Class
