Option Strict Off
Option Explicit On

''' <summary>
''' A small order-entry window; several may be open. Each registers itself in
''' Col_PopUp_EnterOrder under its own PopUpOrder_Key, so PassValueToPopUp_EnterOrder fills it
''' unless Bool_Lock is set. Buy and Sell send through frmMain.sendOrder.
''' </summary>
Public Class frmPopUp_InputOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, PassValueToPopUp_EnterOrder leaves this window's fields alone.
    ''' </summary>
    Public Bool_Lock As Boolean = False
    ''' <summary>
    ''' The key this window was added under in Col_PopUp_EnterOrder; Closing removes the entry by
    ''' the same key.
    ''' </summary>
    Dim myPopUp_Key As Integer

    Private Sub frmPopUp_InputOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The shared collection is created here if frmMain_Load has not created it yet.
            If IsNothing(Col_PopUp_EnterOrder) Then Col_PopUp_EnterOrder = New Collection
            ' PopUpOrder_Key is a shared counter that only grows, so keys are never reused. For
            ' example, the third window opened gets key 3 if the counter started at 0, even after
            ' windows 1 and 2 have closed.
            PopUpOrder_Key = PopUpOrder_Key + 1
            myPopUp_Key = PopUpOrder_Key
            Col_PopUp_EnterOrder.Add(Me, CStr(myPopUp_Key))

            Me.Text = langString(915)
            lblAC.Text = langString(187)
            lblID.Text = langString(239)
            btnSearchID.Text = langString(240)
            lblPrice.Text = langString(137)
            lblQuantity.Text = langString(189)
            btnBuy.Text = langString(44)
            btnSell.Text = langString(45)
            chkLock.Text = langString(916)

            ' Accounts are appended to the combo's existing items.
            fillAccounts(cboEnterOrder_AC)
            txtEnterOrder_Quantity.Text = CStr(orderDefaultQuantity)
        Catch ex As Exception
            writeErrorLog("frmPopUp_InputOrder", "frmPopUp_InputOrder_Load", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmPopUp_InputOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' The key is passed as a string, matching the string key used in Add.
            Col_PopUp_EnterOrder.Remove(CStr(myPopUp_Key))
        Catch ex As Exception
            writeErrorLog("frmPopUp_InputOrder", "frmPopUp_InputOrder_Closing", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The user's account list, as the main order-entry combo holds it.
    ''' </summary>
    Friend Shared Sub fillAccounts(ByVal cbo As ComboBox)
        ' userSetCollection is indexed from 1. Each blank account code is skipped, and each other
        ' code is added in upper case.
        For i As Integer = 1 To AccountInformation.userSetCollection.Count
            If AccountInformation.userSetCollection.Item(i).accountCode <> "" Then cbo.Items.Add(UCase(AccountInformation.userSetCollection.Item(i).accountCode))
        Next
    End Sub

    ''' <summary>
    ''' Checks the fields as the main form's checkEnterOrder does for a limit order, then builds
    ''' a limit order as the main form's Buy and Sell do (trade type 1 or 3 local, 10
    ''' foreign with the account's FF name) and sends it with frmMain.sendOrder.
    ''' </summary>
    Friend Shared Function sendFromFields(ByVal account As String, ByVal contract As String, ByVal buy As Integer, ByVal price As String, ByVal quantity As String) As Boolean
        ' The contract's trade type decides both whether it can be ordered here and how the order
        ' is built.
        Dim tradeType As Integer = ContractInformation.getContractTradeType(contract)
        ' The checks run in this order, and the first one that fails shows its message and the
        ' function returns False without sending.
        If tradeType <> 1 AndAlso tradeType <> 3 AndAlso tradeType <> 10 Then
            MessageBox.Show(langString(7), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not IsNumeric(price) Then
            MessageBox.Show(langString(8), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf CDbl(price) <= 0 AndAlso InStr(contract, "/") = 0 Then
            MessageBox.Show(langString(9), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not IsNumeric(quantity) OrElse CLng(quantity) <= 0 Then
            MessageBox.Show(langString(12), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf CLng(quantity) > CLng(defaultQuantityMaximum) Then
            ' The warning text ends with the maximum itself.
            MessageBox.Show(langString(11) & CStr(defaultQuantityMaximum), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim sndOrder As New Order
            With sndOrder
                .contractCode = contract
                .orderType = 2
                .buy = buy
                .price = CDbl(price)
                .orderQuantity = CInt(quantity)
                ' Type 10 orders get futures type "F" and an FF account name, keeping the account
                ' as entered when it is already an FF kind. Types 1 and 3 get "L" and the account
                ' unchanged.
                If tradeType = 10 Then
                    .futuresType = "F"
                    .accountNo = If(AccountInformation.isAccountNameKindOfFF(account), account, AccountInformation.getAppropriateFFAccountName(account))
                Else
                    .futuresType = "L"
                    .accountNo = account
                End If
            End With
            ' The result of frmMain.sendOrder becomes this function's result.
            Return modFrmMain.sendOrder(False, sndOrder, "NC")
        End If
        Return False
    End Function

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        Try
            ' Buy passes 1 and Sell passes 0 as the side. The Boolean result is not used, because
            ' any failure has already been shown in a message box.
            sendFromFields(cboEnterOrder_AC.Text, txtEnterOrder_ID.Text, 1, txtEnterOrder_Price.Text, txtEnterOrder_Quantity.Text)
        Catch ex As Exception
            writeErrorLog("frmPopUp_InputOrder", "btnBuy_Click", ex, "", "", True)
        End Try
    End Sub

    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        Try
            sendFromFields(cboEnterOrder_AC.Text, txtEnterOrder_ID.Text, 0, txtEnterOrder_Price.Text, txtEnterOrder_Quantity.Text)
        Catch ex As Exception
            writeErrorLog("frmPopUp_InputOrder", "btnSell_Click", ex, "", "", True)
        End Try
    End Sub

    Private Sub chkLock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLock.CheckedChanged
        ' Bool_Lock always follows the checkbox.
        Bool_Lock = chkLock.Checked
    End Sub

    Private Sub btnSearchID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchID.Click
        ' The callback and initiator are set on each click before Show, so the result comes back
        ' to this window's handler.
        Dim frm As frmSearchContract = frmSearchContract.getInstance()
        frm.TopMost = True
        frm.whenThisFormClose = New frmSearchContract.onFormSearchContractClose(AddressOf notifiedFromSearchContract)
        frm.initiator = searchFromPopUpEnterOrder
        frm.Show()
    End Sub

    ''' <summary>
    ''' A foreign choice comes as "market/contract"; the contract is the part after the last "/".
    ''' </summary>
    Private Sub notifiedFromSearchContract(ByVal searchFrom As String, ByVal localForeign As Integer, ByVal rawContractName As String)
        ' Replies meant for other initiators are ignored. With no "/", LastIndexOf gives -1, so
        ' the substring starts at 0 and the whole name is kept. For example, "X/Y/Z" gives "Z".
        If searchFrom = searchFromPopUpEnterOrder Then txtEnterOrder_ID.Text = rawContractName.Substring(rawContractName.LastIndexOf("/") + 1)
    End Sub

    Private Sub txtEnterOrder_ID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_ID.KeyPress
        Try
            advancedUpdateTextBoxwWithPlusMinus(txtEnterOrder_ID, e, 11, 23, 0)
        Catch ex As Exception
            writeErrorLog("frmPopUp_InputOrder", "txtEnterOrder_ID_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtEnterOrder_Price_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_Price.KeyPress
        Try
            Select Case ContractInformation.getContractTradeType(txtEnterOrder_ID.Text)
                Case 1
                    ' Key handling depends on the contract's trade type: step 1 for type 1, 0.01
                    ' for type 3, and the contract's FF spread for type 10. Other types get no
                    ' handling. For type 1, InStr is 1-based, so 23 is used only when "/" appears
                    ' after the first character.
                    advancedUpdateTextBoxwWithPlusMinus(txtEnterOrder_Price, e, 1, If(InStr(txtEnterOrder_ID.Text, "/") > 1, 23, 22), 1)
                Case 3
                    advancedUpdateTextBoxwWithPlusMinus(txtEnterOrder_Price, e, 2, 22, 0.01)
                Case 10
                    advancedUpdateTextBoxwWithPlusMinus(txtEnterOrder_Price, e, 2, 22, getFFSpread(txtEnterOrder_ID.Text))
            End Select
        Catch ex As Exception
            writeErrorLog("frmPopUp_InputOrder", "txtEnterOrder_Price_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtEnterOrder_Quantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_Quantity.KeyPress
        Try
            advancedUpdateTextBoxwWithPlusMinus(txtEnterOrder_Quantity, e, 1, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmPopUp_InputOrder", "txtEnterOrder_Quantity_KeyPress", ex, "", "", False)
        End Try
    End Sub

End Class
