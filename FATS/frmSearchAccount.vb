Option Strict Off
Option Explicit On

''' <summary>
''' Lists the login's accounts with their names and telephones. Double-click or OK passes
''' (initiator, accountCode) to whenThisFormClose.
''' </summary>
Public Class frmSearchAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set on first getInstance call and cleared in frmSearchAccount_Closed, so each open of the
    ''' form after a close gets a new instance.
    ''' </summary>
    Private Shared _form As frmSearchAccount

    ''' <summary>
    ''' Returns the one open instance. On reuse the old callback is cleared, so callers set
    ''' whenThisFormClose and initiator after each call.
    ''' </summary>
    Public Shared Function getInstance() As frmSearchAccount
        If IsNothing(_form) Then
            _form = New frmSearchAccount
        Else
            _form.whenThisFormClose = Nothing
        End If
        Return _form
    End Function

    ''' <summary>
    ''' searchFrom receives the caller's initiator string unchanged, and accountCode receives the
    ''' first column of the chosen row.
    ''' </summary>
    Public Delegate Sub onFormSearchAccountClose(ByVal searchFrom As String, ByVal accountCode As String)
    Public whenThisFormClose As onFormSearchAccountClose
    Public initiator As String

    Private Sub frmSearchAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not IsNothing(Me.Owner) Then
                Me.Top = Owner.Top + 300
                Me.Left = Owner.Left
            End If
            initComponentsLanguage()
            For Each acc As AccountInformation In AccountInformation.accountsCollection
                ' The mobile number is used only when the telephone lookup returns Nothing; an
                ' empty telephone string is kept and shown as is.
                Dim phone As String = AccountInformation.getTelephoneNumber(acc.accountCode)
                If IsNothing(phone) Then phone = AccountInformation.getMobileNumber(acc.accountCode)
                ' The three subitems must stay in the order of colAccount, colName and
                ' colTelephone, and btnOK_Click reads the code from the first.
                lvAccount.Items.Add(New ListViewItem(New String() {acc.accountCode, acc.name, phone}))
            Next
        Catch ex As Exception
            writeErrorLog("frmSearchAccount", "frmSearchAccount_Load", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' A langString index beyond the loaded list throws, and the captions not yet set keep their
    ''' designer text.
    ''' </summary>
    Private Sub initComponentsLanguage()
        Try
            Me.Text = langString(902)
            colAccount.Text = langString(551)
            colName.Text = langString(903)
            colTelephone.Text = langString(227)
            btnOK.Text = langString(223)
            btnClose.Text = langString(238)
        Catch ex As Exception
            writeErrorLog("frmSearchAccount", "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lvAccount.DoubleClick
        ' With no row selected the form stays open and the callback is not called.
        If lvAccount.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' The callback runs before Close, and the Finally closes the form even when the
            ' callback throws.
            If Not IsNothing(whenThisFormClose) Then whenThisFormClose.Invoke(initiator, lvAccount.SelectedItems(0).Text)
        Catch ex As Exception
            writeErrorLog("frmSearchAccount", "btnOK_Click", ex, "", "", False)
        Finally
            Me.Close()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSearchAccount_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Clearing the shared field makes the next getInstance call build a new form instead of
        ' returning this closed one.
        _form = Nothing
    End Sub

End Class
