' Handles the sell side of the main form's order-entry panel. It checks the contract, price,
' quantity and account the user typed, builds a sell Order, and then either opens a confirmation
' window or sends the order at once. btnEnterOrder_Sell_Click calls checkEnterOrder first and goes
' on only when it returns True. It then fills the Order according to the contract's trade type (1,
' 3 or 10). The duplicate-check and confirmation settings decide what happens next. The other
' handlers shape typing and mouse-wheel input in the ID, price, quantity and account controls, and
' the price step comes from the same trade type.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each click builds a new Order from the current control values. Any exception inside is
    ''' caught and passed to writeErrorLog, so a failure never leaves this handler.
    ''' </summary>
    Private Sub btnEnterOrder_Sell_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEnterOrder_Sell.Click
        Try
            Dim tmpOrder As Order = New Order
            Dim tmpContractType As Integer
            Dim marketCode As String = ""
            Dim frmDuplicate As frmOrderDuplicateWarning
            Dim dr As DialogResult

            ' checkEnterOrder shows its own message and moves focus on each failure, so a False
            ' result just ends the click with nothing sent.
            If checkEnterOrder() = True Then
                Dim orderTempObj As Order = tmpOrder

                ' The trade type picks the branch below. Type 1 gets an empty market code, type 3
                ' gets "SF", and type 10 gets a market code looked up from
                ' FFContractToMarketMapping.
                tmpContractType = ContractInformation.getContractTradeType(txtEnterOrder_ID.Text)

                If tmpContractType = 1 Then
                    orderTempObj.contractCode = txtEnterOrder_ID.Text

                    ' The AO checkbox selects order type 3 instead of 2. checkEnterOrder has
                    ' already made sure an AO order has price 0 and an allowed contract prefix.
                    If chkEnterOrder_AO.Checked = True Then
                        orderTempObj.orderType = 3
                    Else
                        orderTempObj.orderType = 2
                    End If
                    orderTempObj.futuresType = "L"
                    orderTempObj.accountNo = Me.cboEnterOrder_AC.Text

                    marketCode = ""
                ElseIf tmpContractType = 3 Then
                    orderTempObj.contractCode = txtEnterOrder_ID.Text

                    If chkEnterOrder_AO.Checked = True Then
                        orderTempObj.orderType = 3
                    Else
                        orderTempObj.orderType = 2
                    End If
                    orderTempObj.futuresType = "L"
                    orderTempObj.accountNo = Me.cboEnterOrder_AC.Text

                    marketCode = "SF"
                ElseIf tmpContractType = 10 Then
                    ' A type 10 order can still be refused here after validation has passed, when
                    ' FF trading is off or not tradable. The message shown is the same one
                    ' checkEnterOrder uses for an unknown contract.
                    If FFEnabled = False OrElse isFFTradable = False Then
                        MessageBox.Show(langString(7), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    orderTempObj.contractCode = txtEnterOrder_ID.Text

                    ' Type 10 is always order type 2, because checkEnterOrder rejects the AO
                    ' checkbox for type 10 contracts.
                    orderTempObj.orderType = 2

                    orderTempObj.futuresType = "F"

                    ' An account that is not already of the FF kind is replaced by the FF account
                    ' name that AccountInformation maps it to.
                    If AccountInformation.isAccountNameKindOfFF(Me.cboEnterOrder_AC.Text) = True Then
                        orderTempObj.accountNo = Me.cboEnterOrder_AC.Text
                    Else
                        orderTempObj.accountNo = AccountInformation.getAppropriateFFAccountName(Me.cboEnterOrder_AC.Text)
                    End If

                    ' A contract with no entry in the mapping leaves marketCode empty instead of
                    ' stopping the order.
                    Try
                        marketCode = CStr(FFContractToMarketMapping(CStr(orderTempObj.contractCode)))
                    Catch ex As Exception
                        marketCode = ""
                    End Try
                End If
                ' buy is set to 0 for this sell button, and the duplicate check below passes the
                ' same 0 in the matching position.
                orderTempObj.buy = 0
                ' checkEnterOrder has already parsed both text boxes, so these conversions only
                ' see numeric text.
                orderTempObj.price = CDbl(Me.txtEnterOrder_Price.Text)
                orderTempObj.orderQuantity = CInt(Me.txtEnterOrder_Quantity.Text)

                ''--- script for checking duplicate order
                If orderRequireCheckDuplicate = True Then

                    ' The duplicate check uses the upper-cased account text from the combo box,
                    ' not orderTempObj.accountNo. For type 10 that can differ from the mapped FF
                    ' account stored in the order. Price is passed as Decimal and quantity as
                    ' Long.
                    If Order.checkDuplicateOrder(UCase(Me.cboEnterOrder_AC.Text), Me.txtEnterOrder_ID.Text, 0, CDec(Me.txtEnterOrder_Price.Text), CLng(Me.txtEnterOrder_Quantity.Text)) = True Then
                        frmDuplicate = New frmOrderDuplicateWarning
                        With frmDuplicate
                            .setDuplicateMessage(Order.createDuplicatedOrderMessage(UCase(Me.cboEnterOrder_AC.Text), Me.txtEnterOrder_ID.Text, 0, CDec(Me.txtEnterOrder_Price.Text), CLng(Me.txtEnterOrder_Quantity.Text)))
                        End With
                        ' Only an explicit Yes from the warning dialog lets the order continue.
                        ' No, or closing the dialog, cancels the click.
                        dr = frmDuplicate.ShowDialog(Me)
                        If dr <> Windows.Forms.DialogResult.Yes Then Exit Sub
                    End If

                End If

                If modSettings.orderRequireConfirmation = True Then
                    ' getInstance supplies the confirmation form, and the callback delegate is
                    ' assigned again on every click. This handler does not send the order on this
                    ' path; the order, trade type and market code go to the form instead.
                    Dim frmOrderConfirm As frmOrderConfirmation = frmOrderConfirmation.getInstance()

                    frmOrderConfirm.whenThisFormClose = New frmOrderConfirmation.onFormConfirmationClose(AddressOf notifiedFromOrderConfirmation)

                    frmOrderConfirm.initForm(tmpOrder, tmpContractType, marketCode)

                    ' Show is modeless, so the main form stays usable. TopMost keeps the
                    ' confirmation above it.
                    frmOrderConfirm.Show()
                    frmOrderConfirm.BringToFront()
                    frmOrderConfirm.TopMost = True
                Else
                    ' With confirmation turned off, the order goes out at once through sendOrder.
                    sendOrder(False, tmpOrder, "NC")
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "btnEnterOrder_Sell_Click", ex, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: ID present, contract known, AO rules, price, quantity, account,
    ''' then optional deviation warnings. Each failure shows a message, usually focuses and selects
    ''' the bad control, and leaves through Exit Function before the result is set, so it returns
    ''' False. Only the end of the function assigns True.
    ''' </summary>
    Private Function checkEnterOrder() As Boolean
        Try
            Dim isPassChecking As Boolean = False
            Dim tmpContrac As ContractInformation
            Dim tmpAccount As AccountInformation

            ' isPassChecking is set False just before each early exit. It is still True when the
            ' deviation block is reached.
            isPassChecking = True

            If Len(Me.txtEnterOrder_ID.Text) = 0 Then
                isPassChecking = False
                MessageBox.Show(langString(6), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtEnterOrder_ID.Focus()
                Exit Function
            ElseIf IsNothing(ContractInformation.getTradeContract(Me.txtEnterOrder_ID.Text)) = True AndAlso isObjectContainedInCollection(tradeContractsFF, Me.txtEnterOrder_ID.Text) = False Then
                isPassChecking = False
                MessageBox.Show(langString(7), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtEnterOrder_ID.Focus()
                Me.txtEnterOrder_ID.SelectAll()
                Exit Function
            ElseIf ContractInformation.getContractTradeType(Me.txtEnterOrder_ID.Text) = 10 AndAlso Me.chkEnterOrder_AO.Checked = True Then
                MessageBox.Show(langString(735), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                isPassChecking = False
                Exit Function
            ElseIf Me.chkEnterOrder_AO.Checked = True AndAlso _
                (Len(Me.txtEnterOrder_ID.Text) > 5 Or (VB.Left(Me.txtEnterOrder_ID.Text, 3) <> "HSI" And _
                VB.Left(Me.txtEnterOrder_ID.Text, 3) <> "MHI" And _
                VB.Left(Me.txtEnterOrder_ID.Text, 3) <> "HHI" AndAlso _
                VB.Left(Me.txtEnterOrder_ID.Text, 3) <> "MCH")) Then
                ' Reached when AO is checked and the ID is longer than five characters or starts
                ' with none of HSI, MHI, HHI or MCH. For example "HSIZ4" passes, while "HSIZ45"
                ' (six characters) and "ABCZ4" fail.
                isPassChecking = False
                MessageBox.Show(langString(183), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtEnterOrder_ID.Focus()
                Me.txtEnterOrder_ID.SelectAll()
                Exit Function
            ElseIf Len(Me.txtEnterOrder_Price.Text) = 0 Then
                isPassChecking = False
                MessageBox.Show(langString(8), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtEnterOrder_Price.Focus()
                Exit Function
            ElseIf Me.chkEnterOrder_AO.Checked = False And InStr(txtEnterOrder_ID.Text, "/") = 0 Then
                If CDbl(Me.txtEnterOrder_Price.Text) <= 0 Then
                    isPassChecking = False
                    MessageBox.Show(langString(9), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.txtEnterOrder_Price.Focus()
                    Me.txtEnterOrder_Price.SelectAll()
                    Exit Function
                End If
            ElseIf CDbl(Me.txtEnterOrder_Price.Text) <> 0 And InStr(txtEnterOrder_ID.Text, "/") = 0 Then
                isPassChecking = False
                MessageBox.Show(langString(182), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtEnterOrder_Price.Focus()
                Me.txtEnterOrder_Price.SelectAll()
                Exit Function
            End If

            ' Quantity must be present, at most defaultQuantityMaximum, and above zero, checked in
            ' that order. With a maximum of 100, "150" fails and the message shows the 100; "0"
            ' fails the next test.
            If Len(Me.txtEnterOrder_Quantity.Text) = 0 Then
                isPassChecking = False
                MessageBox.Show(langString(10), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtEnterOrder_Quantity.Focus()
                Exit Function
            ElseIf CLng(Me.txtEnterOrder_Quantity.Text) > CLng(defaultQuantityMaximum) Then
                isPassChecking = False
                MessageBox.Show(langString(11) & CStr(defaultQuantityMaximum), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtEnterOrder_Quantity.Focus()
                Me.txtEnterOrder_Quantity.SelectAll()
                Exit Function
            ElseIf CLng(Me.txtEnterOrder_Quantity.Text) <= 0 Then
                isPassChecking = False
                MessageBox.Show(langString(12), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtEnterOrder_Quantity.Focus()
                Me.txtEnterOrder_Quantity.SelectAll()
                Exit Function
            ElseIf Len(Me.cboEnterOrder_AC.Text) = 0 Then
                isPassChecking = False
                MessageBox.Show(langString(13), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.cboEnterOrder_AC.Focus()
                Exit Function
            ElseIf IsNothing(ContractInformation.getTradeContract(Me.txtEnterOrder_ID.Text)) = False Then
                If AccountInformation.isAccountValid(Me.cboEnterOrder_AC.Text) = False Then
                    isPassChecking = False
                    MessageBox.Show(langString(14), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.cboEnterOrder_AC.Focus()
                    Me.cboEnterOrder_AC.SelectAll()
                    Exit Function
                End If
            ElseIf isObjectContainedInCollection(tradeContractsFF, Me.txtEnterOrder_ID.Text) = True Then
                ' The account is looked up with 2 first and then 1. It must exist, have a
                ' non-empty accountCodeFF, and have accountFFType "A"; each of the two failures
                ' has its own message.
                tmpAccount = AccountInformation.getAccount(2, Me.cboEnterOrder_AC.Text)
                If IsNothing(tmpAccount) = True Then
                    tmpAccount = AccountInformation.getAccount(1, Me.cboEnterOrder_AC.Text)
                End If
                ''--- script for different account.FFType   A or others
                If IsNothing(tmpAccount) = True OrElse tmpAccount.accountCodeFF = "" Then
                    isPassChecking = False
                    MessageBox.Show(langString(14), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.cboEnterOrder_AC.Focus()
                    Me.cboEnterOrder_AC.SelectAll()
                    Exit Function
                ElseIf tmpAccount.accountFFType <> "A" Then
                    isPassChecking = False
                    MessageBox.Show(langString(774), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.cboEnterOrder_AC.Focus()
                    Me.cboEnterOrder_AC.SelectAll()
                    Exit Function
                End If
            End If

            ' Deviation warnings apply only to non-AO orders and only when
            ' orderRequireCheckDeviation is on. Each warning is a Yes/No box: No fails validation
            ' and Yes lets it continue.
            If isPassChecking = True AndAlso Me.chkEnterOrder_AO.Checked = False AndAlso _
                orderRequireCheckDeviation = True Then
                Dim tmpContractTypeForCheckWarning As Integer
                tmpContractTypeForCheckWarning = ContractInformation.getContractTradeType(txtEnterOrder_ID.Text)
                If tmpContractTypeForCheckWarning = 1 Then
                    ''--- script for checking futures
                    tmpContrac = ContractInformation.getActiveContract(txtEnterOrder_ID.Text)
                    If IsNothing(tmpContrac) = False Then
                        ' Type 1 compares the absolute price difference in points, not percent,
                        ' against orderDeviationWarning. With a last price of 20000 and a price of
                        ' 20150, the difference is 150, which warns if the limit is 100. There is
                        ' no check when there is no active contract or no positive last price.
                        If tmpContrac.contractLast > 0 Then
                            Dim pricePercentage
                            pricePercentage = Math.Abs(CDbl(Me.txtEnterOrder_Price.Text) - tmpContrac.contractLast)
                            If pricePercentage > orderDeviationWarning Then
                                If MessageBox.Show(langString(15) & Format(pricePercentage, "#0.0") & langString(16), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                    isPassChecking = False
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                ElseIf tmpContractTypeForCheckWarning = 3 Then
                    Dim tmpContractCheck As ContractInformation = ContractInformation.getActiveContract(txtEnterOrder_ID.Text)
                    If IsNothing(tmpContractCheck) = False AndAlso tmpContractCheck.contractLast > 0 Then
                        ' Type 3 uses a percentage, |price - last| / last * 100. A last price of
                        ' 50 and a price of 53 give 6%, which is above a limit of 5 and warns.
                        Dim pricePercentage As Double = Math.Abs(CDbl(Me.txtEnterOrder_Price.Text) - tmpContractCheck.contractLast) / tmpContractCheck.contractLast * 100
                        Dim tempDeviation As Double
                        If orderRequireCheckDeviation_Stock = True Then
                            tempDeviation = orderDeviationWarning_Stock
                            ' The stock limit is held within 0 to 5. A setting of 8 or -1 becomes
                            ' 5, and 5 is also used when the stock-specific check is off.
                            If tempDeviation < 0 Or tempDeviation > 5 Then
                                tempDeviation = 5
                            End If
                        Else
                            tempDeviation = 5
                        End If

                        If pricePercentage > tempDeviation Then
                            If MessageBox.Show(langString(15) & Format(pricePercentage, "#0.0") & "%" & langString(16), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                isPassChecking = False
                                Exit Function
                            End If
                        End If
                    Else
                        '2008-07-07  A New warning message from client
                        If MessageBox.Show(langString(771).Replace("XXXXX", Me.txtEnterOrder_ID.Text), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            ' When there is no active contract or no positive last price, the user
                            ' must confirm anyway. The message has the contract ID put in place of
                            ' XXXXX, and No fails validation.
                            isPassChecking = False
                            Exit Function
                        End If
                    End If
                ElseIf tmpContractTypeForCheckWarning = 10 Then
                    ''--- 2010-04-26  new code for checking warning deviation with FF contract
                    Dim tmpContractCheck As ContractInformation
                    Dim tmpFinanceCode As String
                    Dim tmpMarketCode As String

                    Try
                        ' The market code and request key are built before the active contract is
                        ' looked up. If the mapping fails, a placeholder key is used instead of
                        ' raising an error.
                        tmpMarketCode = CStr(FFContractToMarketMapping(CStr(Me.txtEnterOrder_ID.Text)))
                        tmpFinanceCode = ContractInformation.generateFFRequestKey(tmpMarketCode, Me.txtEnterOrder_ID.Text)
                    Catch ex As Exception
                        tmpFinanceCode = "---NOTHING"
                    End Try

                    tmpContractCheck = ContractInformation.getActiveContract(tmpFinanceCode)

                    If IsNothing(tmpContractCheck) = False AndAlso tmpContractCheck.contractLast > 0 Then
                        Dim pricePercentage As Double = Math.Abs(CDbl(Me.txtEnterOrder_Price.Text) - tmpContractCheck.contractLast) / tmpContractCheck.contractLast * 100

                        ' Type 10 uses a fixed 2% limit, and equality counts. A last price of 100
                        ' and a price of 102 give exactly 2.0, which warns.
                        If pricePercentage >= 2 Then
                            If MessageBox.Show(langString(15) & Format(pricePercentage, "#0.0") & "%" & langString(16), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                isPassChecking = False
                                Exit Function
                            End If
                        End If
                    Else
                        '2008-07-07  A New warning message from client
                        If MessageBox.Show(langString(771).Replace("XXXXX", Me.txtEnterOrder_ID.Text), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            ' Same confirm-anyway prompt as the type 3 branch when no usable last
                            ' price exists.
                            isPassChecking = False
                            Exit Function
                        End If
                    End If
                Else
                    ' Any other trade type fails validation without a message when deviation
                    ' checking is on.
                    isPassChecking = False
                    Exit Function

                End If
            End If

            ' This is the only place the function returns True.
            checkEnterOrder = True

            Exit Function
        Catch ex As Exception
            ' Conversion errors, such as letters in the quantity box, land here. They are logged,
            ' a generic message is shown, and the result is False.
            checkEnterOrder = False
            writeErrorLog("modMainForm", "checkEnterOrder", ex, "", "", False)
            MessageBox.Show(langString(18), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function



    Private Sub txtEnterOrder_ID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnterOrder_ID.TextChanged

    End Sub

    Private Sub txtEnterOrder_ID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_ID.KeyPress
        Try
            ' Keystrokes in the ID box use the same helper as the price and quantity boxes. Here
            ' the last argument is 0, where those boxes pass a step.
            advancedUpdateTextBoxwWithPlusMinus(Me.txtEnterOrder_ID, eventArgs, 11, 23, 0)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtEnterOrder_ID_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboEnterOrder_AC_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboEnterOrder_AC.KeyPress
        Try
            advancedUpdateComboBox(Me.cboEnterOrder_AC, eventArgs, 11)

            ' When Enter is pressed, the typed text is looked up as a nickname key and replaced by
            ' the upper-cased account it maps to. An unknown nickname throws, the error is
            ' ignored, and the text stays as typed.
            If isEnter((eventArgs.KeyChar)) = True Then
                Try
                    Me.cboEnterOrder_AC.Text = CStr(AccountInformation.userNickNameCollection(Me.cboEnterOrder_AC.Text).ToUpper)
                Catch ex As Exception

                End Try

                Me.cboEnterOrder_AC.SelectAll()
            End If
            ' The displayed account is refreshed after every keystroke, not only after Enter.
            changeDisplayAccount(Me.cboEnterOrder_AC.Text)
        Catch ex As Exception
            writeErrorLog("modMainForm", "cboEnterOrder_AC_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboEnterOrder_AC_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboEnterOrder_AC.TextChanged
        Try
            ' TextChanged and SelectedIndexChanged both refresh the displayed account. It
            ' therefore updates for typing, list selection, and the nickname replacement made on
            ' Enter.
            changeDisplayAccount(Me.cboEnterOrder_AC.Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboEnterOrder_AC_TextChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboEnterOrder_AC_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboEnterOrder_AC.SelectedIndexChanged
        changeDisplayAccount(Me.cboEnterOrder_AC.Text)
    End Sub

    Private Sub txtEnterOrder_Price_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEnterOrder_Price.TextChanged

    End Sub

    Private Sub txtEnterOrder_Price_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_Price.KeyPress
        Try
            ' The price step follows the contract type: 1 point for type 1, 0.01 for type 3, and
            ' getFFSpread for type 10. For any other type the key goes through to the box
            ' unhandled.
            If ContractInformation.getContractTradeType(Me.txtEnterOrder_ID.Text) = 1 Then
                ' InStr returning more than 1 means a "/" appears after the first character. A "/"
                ' at position 1 takes the other branch.
                If InStr(txtEnterOrder_ID.Text, "/", CompareMethod.Text) > 1 Then
                    advancedUpdateTextBoxwWithPlusMinus(Me.txtEnterOrder_Price, eventArgs, 1, 23, 1)
                Else
                    advancedUpdateTextBoxwWithPlusMinus(Me.txtEnterOrder_Price, eventArgs, 1, 22, 1)
                End If
            ElseIf ContractInformation.getContractTradeType(Me.txtEnterOrder_ID.Text) = 3 Then
                advancedUpdateTextBoxwWithPlusMinus(Me.txtEnterOrder_Price, eventArgs, 2, 22, 0.01)
            ElseIf ContractInformation.getContractTradeType(Me.txtEnterOrder_ID.Text) = 10 Then
                advancedUpdateTextBoxwWithPlusMinus(Me.txtEnterOrder_Price, eventArgs, 2, 22, getFFSpread(Me.txtEnterOrder_ID.Text))
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "txtEnterOrder_Price_TextChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtEnterOrder_Price_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEnterOrder_Price.MouseWheel
        Try
            ' The wheel changes the price only when enabledMouseWheel is on. It uses the same
            ' per-type steps as the keyboard handler.
            If enabledMouseWheel = True Then
                If ContractInformation.getContractTradeType(Me.txtEnterOrder_ID.Text) = 1 Then
                    updateTextBoxByWheel(Me.txtEnterOrder_Price, e, 21, 1)
                ElseIf ContractInformation.getContractTradeType(Me.txtEnterOrder_ID.Text) = 3 Then
                    updateTextBoxByWheel(Me.txtEnterOrder_Price, e, 21, 0.01)
                ElseIf ContractInformation.getContractTradeType(Me.txtEnterOrder_ID.Text) = 10 Then
                    updateTextBoxByWheel(Me.txtEnterOrder_Price, e, 21, getFFSpread(Me.txtEnterOrder_ID.Text))
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "txtEnterOrder_Price_MouseWheel", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtEnterOrder_Quantity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEnterOrder_Quantity.TextChanged

    End Sub

    Private Sub txtEnterOrder_Quantity_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEnterOrder_Quantity.MouseWheel
        Try
            ' The quantity wheel always steps by 1 and, unlike the price box, does not check
            ' enabledMouseWheel.
            updateTextBoxByWheel(Me.txtEnterOrder_Quantity, e, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtEnterOrder_Quantity_MouseWheel", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtEnterOrder_Quantity_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEnterOrder_Quantity.KeyPress
        Try
            ' Quantity keystrokes use the shared helper with a step of 1, matching the wheel.
            advancedUpdateTextBoxwWithPlusMinus(Me.txtEnterOrder_Quantity, eventArgs, 1, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtEnterOrder_Quantity_KeyPress", ex, "", "", False)
        End Try
    End Sub

End Class
