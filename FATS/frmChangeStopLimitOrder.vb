' A dialog that shows an existing stop-limit order, lets the user edit its trigger condition and
' order fields, and returns the result to the caller through the whenThisFormClose delegate,
' tagged with one of the action codes AMENDORDER, REMOVEORDER or SENDORDER. Callers get the one
' shared instance from getInstance and set the delegate afterwards, because getInstance clears it
' on reuse. initForm has to run after the form has loaded: Load rebuilds the combo boxes, resets
' them to index 0 and clears the isFormLoading flag, which would wipe out values written earlier.
' The Amend button validates and confirms the edits and then builds a fresh StopLimitOrder, while
' Remove and Send pass back only the original order. Any close clears the shared instance and sets
' readyToCheckStopLimitCollection to True.
Partial Public Class frmChangeStopLimitOrder
    ''' <summary>
    ''' The single shared dialog instance. It is created lazily by getInstance and reset to Nothing
    ''' by the Closed handler, so the next request after a close builds a new form.
    ''' </summary>
    Private Shared _form As frmChangeStopLimitOrder

    ''' <summary>
    ''' Action codes passed as the third argument of the close delegate, so the receiver can tell an
    ''' amended order (new order supplied) from a removal or a send (new order is Nothing).
    ''' </summary>
    Public Const AMENDORDER As Integer = 1
    Public Const REMOVEORDER As Integer = 2
    Public Const SENDORDER As Integer = 3

    ''' <summary>
    ''' Callback signature: the order the dialog was opened with, the replacement order built by
    ''' Amend or Nothing, and one of the action codes above.
    ''' </summary>
    Public Delegate Sub onFormChangeStopLimitOrderClose(ByVal oriOrder As StopLimitOrder, ByVal newOrder As StopLimitOrder, ByVal action As Integer)
    Public whenThisFormClose As onFormChangeStopLimitOrderClose
    ''' <summary>
    ''' Reference kept from initForm. Amend copies OCO data, contracts, account and futuresType from
    ''' it, and every callback reports it as the first argument.
    ''' </summary>
    Private originalStopLimitOrder As StopLimitOrder
    ''' <summary>
    ''' Gates the link from the compare combo to the buy/sell combo. It is False while Load and
    ''' initForm set controls programmatically and True once initForm finishes, so only the user's
    ''' own changes to the compare combo drive buy/sell.
    ''' </summary>
    Private isFormLoading As Boolean = False

    Public Shared Function getInstance() As frmChangeStopLimitOrder
        ' When the form already exists, the stale callback is cleared so that an earlier caller is
        ' not notified about an order it did not open.
        If IsNothing(_form) Then _form = New frmChangeStopLimitOrder Else _form.whenThisFormClose = Nothing
        getInstance = _form
    End Function
    Private Sub frmChangeStopLimitOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Keeps the compare-combo handler inactive while initComponentsLanguage sets the
            ' compare combo to index 0 below. Without this, loading would overwrite the buy/sell
            ' selection.
            isFormLoading = False
            If Not IsNothing(Me.Owner) Then
                ' Places the dialog at a fixed offset from its owner's top-left corner. With no
                ' owner, the default position is kept.
                Me.Top = Me.Owner.Top + 323
                Me.Left = Me.Owner.Left + 5
            End If
            initComponentsLanguage()
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "frmChangeStopLimitOrder_Load", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every field of the order into the controls and shows or hides controls according to
    ''' the order's kind. Combo indexes are taken directly from the order's numeric fields, so those
    ''' fields must be valid indexes into the lists built by initComponentsLanguage.
    ''' </summary>
    Public Sub initForm(ByRef oriStopLimit As StopLimitOrder)
        Try
            originalStopLimitOrder = oriStopLimit
            With oriStopLimit
                Me.txtStopLimit_AdvancedConditionContract.Text = .conditionContract
                Me.cboStopLimit_AdvancedConditionPriceType.SelectedIndex = .conditionPriceType
                ' isFormLoading is still False here, so setting the compare index does not trigger
                ' the automatic buy/sell change. Buy/sell is set explicitly two lines further
                ' down.
                Me.cboStopLimit_AdvancedConditionCompare.SelectedIndex = .conditionCompare
                Me.txtStopLimit_AdvancedConditionPrice.Text = .conditionLimitPrice

                Me.txtStopLimit_AdvancedOrderAC.Text = .account
                Me.txtStopLimit_AdvancedOrderContract.Text = .orderContract
                Me.txtStopLimit_AdvancedOrderPrice.Text = .orderPrice
                Me.txtStopLimit_AdvancedOrderQuantity.Text = .orderQuantity
                ' orderBuySell and the combo index run in opposite directions: orderBuySell 1
                ' selects index 0 and orderBuySell 0 selects index 1. Amend applies the same Abs(x
                ' - 1) mapping to convert back.
                Me.cboStopLimit_AdvancedOrderBuySell.SelectedIndex = Math.Abs(.orderBuySell - 1)
                Me.txtStopLimit_AdvancedOrderResponseTime.Text = .responseTime

                ' The OCO label shows one of two language strings, depending on whether the order
                ' carries an OCO quantity greater than zero.
                If .OCOQuantity > 0 Then
                    Me.lblStopLimit_AdvancedConditionOCODetails.Text = langString.Item(125)
                Else
                    Me.lblStopLimit_AdvancedConditionOCODetails.Text = langString.Item(126)
                End If

                ' For server stop orders, the Send button and all response-time controls are
                ' hidden. The response-time text box keeps the value loaded above, and Amend still
                ' validates that value.
                If .ServerStopOrder Then
                    Me.btnStopLimit_AdvancedSend.Visible = False
                    Me.lblStopLimit_AdvancedOrderResponseTime.Visible = False
                    Me.txtStopLimit_AdvancedOrderResponseTime.Visible = False
                    Me.VScrollBarStopLimit_AdvancedOrderResponseTime.Visible = False
                Else
                    Me.btnStopLimit_AdvancedSend.Visible = True
                    Me.lblStopLimit_AdvancedOrderResponseTime.Visible = True
                    Me.txtStopLimit_AdvancedOrderResponseTime.Visible = True
                    Me.VScrollBarStopLimit_AdvancedOrderResponseTime.Visible = True
                End If


            End With
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "initForm", ex)
        Finally
            ' This runs in Finally, so the compare-to-buy/sell link is enabled even if filling the
            ' controls failed part-way.
            isFormLoading = True
        End Try
    End Sub
    ''' <summary>
    ''' Sets all captions from the language table and refills the three combo boxes. Each combo is
    ''' cleared first, so running Load again does not add duplicate entries, and each is left at
    ''' index 0 until initForm overrides it.
    ''' </summary>
    Private Sub initComponentsLanguage()
        Try
            With Me
                .Text = langString.Item(697)

                gpBoxStopLimit_AdvancedCondition.Text = langString.Item(698)
                lblStopLimit_AdvancedConditionContract.Text = langString.Item(699)
                lblStopLimit_AdvancedConditionPriceType.Text = langString.Item(700)
                With cboStopLimit_AdvancedConditionPriceType
                    .Items.Clear()
                    .Items.Add(langString.Item(75))
                    .Items.Add(langString.Item(76))
                    .Items.Add(langString.Item(77))
                    .SelectedIndex = 0
                End With
                lblStopLimit_AdvancedConditionCompare.Text = langString.Item(701)
                ' The compare operators are literal strings, so index 0 is "<=" and index 1 is
                ' ">=" in every language. The compare-change handler and the Amend consistency
                ' check depend on this order.
                With cboStopLimit_AdvancedConditionCompare
                    .Items.Clear()
                    .Items.Add("<=")
                    .Items.Add(">=")
                    .SelectedIndex = 0
                End With
                lblStopLimit_AdvancedConditionPrice.Text = langString.Item(702)

                gpBoxStopLimit_AdvancedOrder.Text = langString.Item(703)
                lblStopLimit_AdvancedOrderAC.Text = langString.Item(704)
                lblStopLimit_AdvancedOrderContract.Text = langString.Item(705)
                lblStopLimit_AdvancedOrderPrice.Text = langString.Item(706)
                lblStopLimit_AdvancedOrderQuantity.Text = langString.Item(707)
                lblStopLimit_AdvancedOrderBuySell.Text = langString.Item(708)
                ' The order of these two entries must match the Abs(x - 1) conversion used in
                ' initForm and Amend.
                With cboStopLimit_AdvancedOrderBuySell
                    .Items.Clear()
                    .Items.Add(langString.Item(44))
                    .Items.Add(langString.Item(45))
                    .SelectedIndex = 0
                End With
                lblStopLimit_AdvancedOrderResponseTime.Text = langString.Item(709)


                btnStopLimit_AdvancedSend.Text = langString.Item(710)
                btnStopLimit_AdvancedAmend.Text = langString.Item(711)
                btnStopLimit_AdvancedRemove.Text = langString.Item(712)
                btnStopLimit_AdvancedClose.Text = langString.Item(713)
            End With
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "initComponentsLanguage", ex)
        End Try
    End Sub
    Private Sub frmChangeAlertOrder_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
        ' Fires on every close path, including the Close button and the X box. It frees the
        ' singleton and sets the shared readyToCheckStopLimitCollection flag.
        readyToCheckStopLimitCollection = True
    End Sub
    Private Sub txtStopLimit_AdvancedConditionPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStopLimit_AdvancedConditionPrice.TextChanged

    End Sub
    Private Sub txtStopLimit_AdvancedConditionPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStopLimit_AdvancedConditionPrice.KeyPress
        Try
            ' The price step depends on the trade type of the condition contract currently typed
            ' in the box. Type 1 steps by 1 and type 3 by 0.01. For any other type the key is not
            ' passed to the helper and keeps its default text-box behaviour.
            Dim tradesType As Integer = ContractInformation.getContractTradeType(txtStopLimit_AdvancedConditionContract.Text)
            If tradesType = 1 Then
                Call advancedUpdateTextBoxwWithPlusMinus(txtStopLimit_AdvancedConditionPrice, e, 1, 21, 1)
            ElseIf tradesType = 3 Then
                Call advancedUpdateTextBoxwWithPlusMinus(txtStopLimit_AdvancedConditionPrice, e, 1, 21, 0.01)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedConditionPrice_KeyPress", ex)
        End Try
    End Sub
    Private Sub VScrollBarStopLimit_AdvancedConditionPrice_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_AdvancedConditionPrice.Scroll
        Try
            Dim tradesType As Integer = ContractInformation.getContractTradeType(txtStopLimit_AdvancedConditionContract.Text)
            If tradesType = 1 Then
                ' Scrolling uses the same step size as the condition-price KeyPress handler,
                ' chosen by trade type.
                Call updateTextBoxByScrollBar(txtStopLimit_AdvancedConditionPrice, VScrollBarStopLimit_AdvancedConditionPrice, e, 21, 1)
            ElseIf tradesType = 3 Then
                Call updateTextBoxByScrollBar(txtStopLimit_AdvancedConditionPrice, VScrollBarStopLimit_AdvancedConditionPrice, e, 21, 0.01)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "VScrollBarStopLimit_AdvancedConditionPrice_Scroll", ex)
        End Try
    End Sub
    Private Sub txtStopLimit_AdvancedConditionPrice_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtStopLimit_AdvancedConditionPrice.MouseWheel
        Try
            ' Wheel changes apply only while the shared enabledMouseWheel setting is on. Unlike
            ' the key and scroll handlers for this box, trade type 10 is handled here, with a step
            ' taken from getFFSpread for the contract.
            If enabledMouseWheel Then
                If ContractInformation.getContractTradeType(txtStopLimit_AdvancedConditionContract.Text) = 1 Then
                    Call updateTextBoxByWheel(txtStopLimit_AdvancedConditionPrice, e, 21, 1)
                ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedConditionContract.Text) = 3 Then
                    Call updateTextBoxByWheel(txtStopLimit_AdvancedConditionPrice, e, 21, 0.01)
                ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedConditionContract.Text) = 10 Then
                    Call updateTextBoxByWheel(txtStopLimit_AdvancedConditionPrice, e, 21, getFFSpread(txtStopLimit_AdvancedConditionContract.Text))
                End If
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedConditionPrice_MouseWheel", ex)
        End Try
    End Sub
    Private Sub txtStopLimit_AdvancedOrderPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStopLimit_AdvancedOrderPrice.TextChanged
    End Sub
    Private Sub txtStopLimit_AdvancedOrderPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStopLimit_AdvancedOrderPrice.KeyPress
        Try
            Try
                ' The step for order prices comes from the order contract, not the condition
                ' contract. Types 3 and 10 pass 2 as the third argument where type 1 passes 1, and
                ' type 10 uses the contract's getFFSpread value as its step.
                If ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 1 Then
                    Call advancedUpdateTextBoxwWithPlusMinus(txtStopLimit_AdvancedOrderPrice, e, 1, 22, 1)
                ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 3 Then
                    Call advancedUpdateTextBoxwWithPlusMinus(txtStopLimit_AdvancedOrderPrice, e, 2, 22, 0.01)
                ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 10 Then
                    Call advancedUpdateTextBoxwWithPlusMinus(txtStopLimit_AdvancedOrderPrice, e, 2, 22, getFFSpread(txtStopLimit_AdvancedOrderContract.Text))
                End If
            Catch ex As Exception
                Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedOrderPrice_KeyPress", ex)
            End Try
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedOrderPrice_KeyPress", ex)
        End Try
    End Sub
    Private Sub VScrollBarStopLimit_AdvancedOrderPrice_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_AdvancedOrderPrice.Scroll
        Try
            ' Same trade-type switch as the order-price KeyPress handler, so scrolling moves by 1,
            ' by 0.01 or by the contract's getFFSpread value.
            If ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 1 Then
                Call updateTextBoxByScrollBar(txtStopLimit_AdvancedOrderPrice, VScrollBarStopLimit_AdvancedOrderPrice, e, 21, 1)
            ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 3 Then
                Call updateTextBoxByScrollBar(txtStopLimit_AdvancedOrderPrice, VScrollBarStopLimit_AdvancedOrderPrice, e, 21, 0.01)
            ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 10 Then
                Call updateTextBoxByScrollBar(txtStopLimit_AdvancedOrderPrice, VScrollBarStopLimit_AdvancedOrderPrice, e, 21, getFFSpread(txtStopLimit_AdvancedOrderContract.Text))
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "VScrollBarStopLimit_AdvancedOrderPrice_Scroll", ex)
        End Try
    End Sub
    Private Sub txtStopLimit_AdvancedOrderPrice_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtStopLimit_AdvancedOrderPrice.MouseWheel
        Try
            If enabledMouseWheel Then
                If ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 1 Then
                    Call updateTextBoxByWheel(txtStopLimit_AdvancedOrderPrice, e, 21, 1)
                ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 3 Then
                    Call updateTextBoxByWheel(txtStopLimit_AdvancedOrderPrice, e, 21, 0.01)
                ElseIf ContractInformation.getContractTradeType(txtStopLimit_AdvancedOrderContract.Text) = 10 Then
                    Call updateTextBoxByWheel(txtStopLimit_AdvancedOrderPrice, e, 21, getFFSpread(txtStopLimit_AdvancedOrderContract.Text))
                End If
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedOrderPrice_MouseWheel", ex)
        End Try
    End Sub
    Private Sub txtStopLimit_AdvancedOrderQuantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStopLimit_AdvancedOrderQuantity.TextChanged
    End Sub
    Private Sub txtStopLimit_AdvancedOrderQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStopLimit_AdvancedOrderQuantity.KeyPress
        Try
            ' Quantity always moves in whole steps of 1, whatever the contract.
            Call advancedUpdateTextBoxwWithPlusMinus(txtStopLimit_AdvancedOrderQuantity, e, 1, 21, 1)
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedOrderQuantity_KeyPress", ex)
        End Try
    End Sub
    Private Sub VScrollBarStopLimit_AdvancedOrderQuantity_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_AdvancedOrderQuantity.Scroll
        Try
            Call updateTextBoxByScrollBar(txtStopLimit_AdvancedOrderQuantity, VScrollBarStopLimit_AdvancedOrderQuantity, e, 21, 1)
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "VScrollBarStopLimit_AdvancedOrderQuantity_Scroll", ex)
        End Try
    End Sub
    Private Sub txtStopLimit_AdvancedOrderQuantity_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtStopLimit_AdvancedOrderQuantity.MouseWheel
        Try
            If enabledMouseWheel Then
                Call updateTextBoxByWheel(txtStopLimit_AdvancedOrderQuantity, e, 21, 1)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedOrderQuantity_MouseWheel", ex)
        End Try
    End Sub
    Private Sub txtStopLimit_AdvancedOrderResponseTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStopLimit_AdvancedOrderResponseTime.TextChanged
    End Sub
    Private Sub txtStopLimit_AdvancedOrderResponseTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStopLimit_AdvancedOrderResponseTime.KeyPress
        Try
            ' Response time also moves in steps of 1. Amend later accepts only values from 0 to
            ' 30.
            Call advancedUpdateTextBoxwWithPlusMinus(txtStopLimit_AdvancedOrderResponseTime, e, 1, 22, 1)
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedOrderResponseTime_KeyPress", ex)
        End Try
    End Sub
    Private Sub txtStopLimit_AdvancedOrderResponseTime_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtStopLimit_AdvancedOrderResponseTime.MouseWheel
        Try
            If enabledMouseWheel Then
                Call updateTextBoxByWheel(txtStopLimit_AdvancedOrderResponseTime, e, 22, 1)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "txtStopLimit_AdvancedOrderResponseTime_MouseWheel", ex)
        End Try
    End Sub
    Private Sub VScrollBarStopLimit_AdvancedOrderResponseTime_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_AdvancedOrderResponseTime.Scroll
        Try
            Call updateTextBoxByScrollBar(txtStopLimit_AdvancedOrderResponseTime, VScrollBarStopLimit_AdvancedOrderResponseTime, e, 22, 1)
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "VScrollBarStopLimit_AdvancedOrderResponseTime_Scroll", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Validates the edited fields in a fixed order, asks for confirmations, builds the replacement
    ''' order and hands it to the callback before closing. A failed check shows a warning, focuses
    ''' and selects the offending box, and exits with the form still open. Non-numeric text makes
    ''' CDbl/CLng throw, which is logged by the inner Catch and likewise leaves the form open.
    ''' </summary>
    Private Sub btnStopLimit_AdvancedAmend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_AdvancedAmend.Click
        Try
            Dim foundContractInfo As ContractInformation
            Dim orderDetails As StopLimitOrder
            Try
                ' An empty check comes before each conversion, so an empty box produces a warning
                ' rather than a conversion exception.
                If txtStopLimit_AdvancedConditionPrice.Text.Length = 0 Then
                    MessageBox.Show(langString(36), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedConditionPrice.Focus()
                    txtStopLimit_AdvancedConditionPrice.SelectAll()
                    Exit Sub
                End If
                If CDbl(txtStopLimit_AdvancedConditionPrice.Text) < 0 Then
                    MessageBox.Show(langString(37), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedConditionPrice.Focus()
                    txtStopLimit_AdvancedConditionPrice.SelectAll()
                    Exit Sub
                End If
                If txtStopLimit_AdvancedOrderPrice.Text.Length = 0 Then
                    MessageBox.Show(langString(67), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedOrderPrice.Focus()
                    txtStopLimit_AdvancedOrderPrice.SelectAll()
                    Exit Sub
                End If
                If CLng(txtStopLimit_AdvancedOrderPrice.Text) < 0 Then
                    MessageBox.Show(langString(72), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedOrderPrice.Focus()
                    txtStopLimit_AdvancedOrderPrice.SelectAll()
                    Exit Sub
                End If
                If txtStopLimit_AdvancedOrderQuantity.Text.Length = 0 Then
                    MessageBox.Show(langString(10), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedOrderQuantity.Focus()
                    txtStopLimit_AdvancedOrderQuantity.SelectAll()
                    Exit Sub
                End If
                ' Quantity must lie in 1..defaultQuantityMaximum. The upper bound is checked
                ' first, and its message appends the maximum.
                If CLng(txtStopLimit_AdvancedOrderQuantity.Text) > defaultQuantityMaximum Then
                    MessageBox.Show(langString(11) & defaultQuantityMaximum & " !", title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedOrderQuantity.Focus()
                    txtStopLimit_AdvancedOrderQuantity.SelectAll()
                    Exit Sub
                End If
                If CLng(txtStopLimit_AdvancedOrderQuantity.Text) <= 0 Then
                    MessageBox.Show(langString(12), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedOrderQuantity.Focus()
                    txtStopLimit_AdvancedOrderQuantity.SelectAll()
                    Exit Sub
                End If
                If txtStopLimit_AdvancedOrderResponseTime.Text.Length = 0 Then
                    MessageBox.Show(langString(70), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedOrderResponseTime.Focus()
                    txtStopLimit_AdvancedOrderResponseTime.SelectAll()
                    Exit Sub
                End If
                ' Accepted range is 0 to 30 inclusive: 30 passes and 31 or -1 is rejected.
                If CLng(txtStopLimit_AdvancedOrderResponseTime.Text) < 0 OrElse CLng(txtStopLimit_AdvancedOrderResponseTime.Text) > 30 Then
                    MessageBox.Show(langString(71), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtStopLimit_AdvancedOrderResponseTime.Focus()
                    txtStopLimit_AdvancedOrderResponseTime.SelectAll()
                    Exit Sub
                End If

                ' Sanity check against the condition contract's last price. It runs only when the
                ' contract is active and its last price is above 0.001, which avoids dividing by
                ' zero. For example, with last = 100, a price of 125 gives |25/100| = 0.25 > 0.2
                ' and asks for confirmation, while 118 gives 0.18 and passes silently.
                foundContractInfo = ContractInformation.getActiveContract(txtStopLimit_AdvancedConditionContract.Text)
                If Not IsNothing(foundContractInfo) Then
                    If foundContractInfo.contractLast > 0.001 Then
                        If Math.Abs((CDbl(txtStopLimit_AdvancedConditionPrice.Text) - foundContractInfo.contractLast) / foundContractInfo.contractLast) > 0.2 Then
                            With txtStopLimit_AdvancedConditionPrice
                                .Focus()
                                .SelectAll()
                            End With
                            If MessageBox.Show(langString.Item(124), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' The same 20% deviation check, this time comparing the order price with the order
                ' contract's last price.
                foundContractInfo = ContractInformation.getActiveContract(txtStopLimit_AdvancedOrderContract.Text)
                If Not IsNothing(foundContractInfo) Then
                    If foundContractInfo.contractLast > 0.001 Then
                        If Math.Abs((CDbl(txtStopLimit_AdvancedOrderPrice.Text) - foundContractInfo.contractLast) / foundContractInfo.contractLast) > 0.2 Then
                            With txtStopLimit_AdvancedOrderPrice
                                .Focus()
                                .SelectAll()
                            End With
                            If MessageBox.Show(langString.Item(124), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' Triggering on one contract and trading another is allowed, but the user must
                ' confirm it.
                If txtStopLimit_AdvancedConditionContract.Text <> txtStopLimit_AdvancedOrderContract.Text Then
                    If MessageBox.Show(langString.Item(63), langString.Item(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

                ' The compare handler normally pairs "<=" (index 0) with buy/sell index 1 and ">="
                ' with index 0. Equal indexes mean the user overrode that pairing, so each of the
                ' two cases asks for its own confirmation.
                If cboStopLimit_AdvancedConditionCompare.SelectedIndex = cboStopLimit_AdvancedOrderBuySell.SelectedIndex Then
                    If cboStopLimit_AdvancedOrderBuySell.SelectedIndex = 0 Then
                        If MessageBox.Show(langString.Item(64), langString.Item(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                    If cboStopLimit_AdvancedOrderBuySell.SelectedIndex = 1 Then
                        If MessageBox.Show(langString.Item(65), langString.Item(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                End If

                ' Final confirmation. Only on Yes is the new order built and the callback invoked.
                If MessageBox.Show(langString.Item(39), langString.Item(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    orderDetails = New StopLimitOrder
                    With orderDetails
                        ' OCO data, contracts, account and futuresType come from the original
                        ' order. Edits made in the two contract text boxes are not carried into
                        ' the new order; they only affect the step sizes and the checks above.
                        .OCORefNo = originalStopLimitOrder.OCORefNo
                        .OCOPrice = originalStopLimitOrder.OCOPrice
                        .OCOQuantity = originalStopLimitOrder.OCOQuantity
                        .OCOInputBy = originalStopLimitOrder.OCOInputBy

                        ' Every amended order is marked with type 1 and as stored in the client,
                        ' whatever those values were on the original.
                        .stopLimitOrderType = 1
                        .stopLimitStoredInClient = True

                        .conditionContract = originalStopLimitOrder.conditionContract
                        .futuresType = originalStopLimitOrder.futuresType
                        .conditionPriceType = cboStopLimit_AdvancedConditionPriceType.SelectedIndex
                        .conditionCompare = cboStopLimit_AdvancedConditionCompare.SelectedIndex
                        .conditionLimitPrice = CDbl(txtStopLimit_AdvancedConditionPrice.Text)

                        .account = originalStopLimitOrder.account
                        .orderContract = originalStopLimitOrder.orderContract
                        .orderPrice = CDbl(txtStopLimit_AdvancedOrderPrice.Text)
                        .orderQuantity = CLng(txtStopLimit_AdvancedOrderQuantity.Text)
                        ' Converts the combo index back with the inverse of the mapping used in
                        ' initForm: index 0 gives orderBuySell 1 and index 1 gives 0.
                        .orderBuySell = Math.Abs(cboStopLimit_AdvancedOrderBuySell.SelectedIndex - 1)
                        ' CShort would throw for huge values, but the 0–30 range check above keeps
                        ' this conversion within range.
                        .responseTime = CShort(txtStopLimit_AdvancedOrderResponseTime.Text)

                    End With
                    If Not IsNothing(whenThisFormClose) Then
                        whenThisFormClose(originalStopLimitOrder, orderDetails, AMENDORDER)
                    End If
                    ' Closing fires the Closed handler, which frees the singleton. The callback
                    ' has already run by this point.
                    Me.Close()
                End If
            Catch ex As Exception
                Call writeErrorLog("frmChangeStopLimitOrder", "btnStopLimit_AdvancedAmend_Click", ex)
            End Try
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Removes without any confirmation prompt. The callback receives Nothing as the new order, and
    ''' Finally closes the form even if the callback throws.
    ''' </summary>
    Private Sub btnStopLimit_AdvancedRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopLimit_AdvancedRemove.Click
        Try
            If Not IsNothing(whenThisFormClose) Then
                whenThisFormClose(originalStopLimitOrder, Nothing, REMOVEORDER)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "btnStopLimit_AdvancedRemove_Click", ex)
        Finally
            Me.Close()
        End Try
    End Sub
    Private Sub btnStopLimit_AdvancedClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopLimit_AdvancedClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Passes the original order with SENDORDER and no new order. There is no Nothing check on the
    ''' delegate here, so a missing callback raises an exception, which is logged; the form still
    ''' closes in Finally.
    ''' </summary>
    Private Sub btnStopLimit_AdvancedSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopLimit_AdvancedSend.Click
        Try
            whenThisFormClose(originalStopLimitOrder, Nothing, SENDORDER)
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "btnStopLimit_AdvancedSend_Click", ex)
        Finally
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the order direction consistent with the trigger operator once the form is initialised:
    ''' choosing "&lt;=" (index 0) selects buy/sell index 1, and "&gt;=" (index 1) selects index 0.
    ''' The user can still change buy/sell afterwards, which leads to the Amend warning.
    ''' </summary>
    Private Sub cboStopLimit_AdvancedConditionCompare_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStopLimit_AdvancedConditionCompare.SelectedIndexChanged
        Try
            If isFormLoading Then
                cboStopLimit_AdvancedOrderBuySell.SelectedIndex = Math.Abs(cboStopLimit_AdvancedConditionCompare.SelectedIndex - 1)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmChangeStopLimitOrder", "cboStopLimit_AdvancedConditionCompare_SelectedIndexChanged", ex)
        End Try
    End Sub
End Class
