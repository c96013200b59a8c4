' Shows a dialog for amending or withdrawing an existing order and hands the user's choice back to
' the caller through the whenThisFormClose callback. The form is kept as one shared instance from
' getInstance, and the Closed handler clears it so the next request builds a fresh form. The
' caller fills the form with initForm, which stores the order that every later handler reads, and
' assigns the callback before the user clicks a button. Amend validates the fields, may ask for
' confirmation when the price is far from the last traded price, and then invokes the callback;
' withdraw only validates first.
Option Compare Text
Option Strict On
Option Explicit On 

Public Class frmOrderCancel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared instance handed out by getInstance; reset to Nothing when the form closes.
    ''' </summary>
    Private Shared _form As frmOrderCancel
    ''' <summary>
    ''' Must be assigned before Amend or Withdraw is clicked; invoking it while Nothing throws, and
    ''' the button handler logs the error and closes.
    ''' </summary>
    Public whenThisFormClose As onFormOrderCancelClose
    Private inputOrder As Order
    ''' <summary>
    ''' The original quantity argument is the remaining quantity, orderQuantity minus
    ''' partialQuantity; the new quantity and new price come from the text boxes.
    ''' </summary>
    Public Delegate Sub onFormOrderCancelClose(ByVal action As Integer, ByVal accountCode As String, ByVal contract As String, ByVal originalBuySell As Integer, ByVal originalOrderType As Integer, ByVal futuresType As String, ByVal orderNo As Integer, ByVal originalQuantity As Integer, ByVal newQuantity As Integer, ByVal originalPrice As Double, ByVal newPrice As Double)
    ''' <summary>
    ''' Passed as the first callback argument so one receiver can tell an amendment from a
    ''' withdrawal.
    ''' </summary>
    Public Shared ACTION_AMEND As Integer = 1
    Public Shared ACTION_WITHDRAW As Integer = 0
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates the form lazily and returns the same object until it is closed.
    ''' </summary>
    Public Shared Function getInstance() As frmOrderCancel
        If IsNothing(_form) Then
            _form = New frmOrderCancel
        End If
        getInstance = _form
    End Function

    Public Shared Function isFormCreated() As Boolean
        isFormCreated = Not IsNothing(_form)
    End Function

    ''' <summary>
    ''' Both branches fill the same fields, and the quantity boxes show the remaining quantity:
    ''' orderQuantity 10 with partialQuantity 3 shows 7 as both original and new. Only the
    ''' outstanding branch leaves price and quantity editable; otherwise Amend is disabled and both
    ''' fields are locked, so Withdraw is the only action left.
    ''' </summary>
    Public Sub initForm(ByRef inputOrder As Order, ByVal isOrderOutstanding As Boolean)
        Me.inputOrder = inputOrder
        If isOrderOutstanding Then
            With inputOrder
                txtContractDetails.Text = .contractCode
                txtPriceDetails.Text = CStr(.price)
                Me.BackColor = determineContractColor(inputOrder.contractCode, CInt(inputOrder.buy))
                If .buy = 1 Then
                    txtBuySellDetails.Text = langString(44)
                Else
                    txtBuySellDetails.Text = langString(45)
                End If
                txtOriginalQuantityDetails.Text = CStr(inputOrder.orderQuantity - inputOrder.partialQuantity)
                txtNewQuantityDetails.Text = CStr(inputOrder.orderQuantity - inputOrder.partialQuantity)
                txtAccountDetails.Text = inputOrder.accountNo
                txtOrderNumberDetails.Text = CStr(inputOrder.orderNo)
                ' Order type 2 keeps the price editable. Other types lock it only when the stored
                ' price is at most 0.001, so a priced order of another type can still be repriced.
                If inputOrder.orderType = 2 Then
                    txtOrderTypeDetails.Text = langString(184)
                    txtPriceDetails.Enabled = True
                    VScrollBarPrice.Enabled = True
                Else
                    txtOrderTypeDetails.Text = langString(185)
                    If inputOrder.price <= 0.001 Then
                        txtPriceDetails.Enabled = False
                        VScrollBarPrice.Enabled = False
                    End If
                End If
            End With

        Else
            With inputOrder
                txtContractDetails.Text = .contractCode
                txtPriceDetails.Text = CStr(.price)
                Me.BackColor = determineContractColor(inputOrder.contractCode, CInt(inputOrder.buy))
                If .buy = 1 Then
                    txtBuySellDetails.Text = langString(44)
                Else
                    txtBuySellDetails.Text = langString(45)
                End If
                txtOriginalQuantityDetails.Text = CStr(inputOrder.orderQuantity - inputOrder.partialQuantity)
                txtNewQuantityDetails.Text = CStr(inputOrder.orderQuantity - inputOrder.partialQuantity)
                txtAccountDetails.Text = inputOrder.accountNo
                txtOrderNumberDetails.Text = CStr(inputOrder.orderNo)
                btnAmend.Enabled = False
                If inputOrder.orderType = 2 Then
                    txtOrderTypeDetails.Text = langString(184)
                Else
                    txtOrderTypeDetails.Text = langString(185)
                End If
                ' The fields are made ReadOnly rather than disabled because the quantity KeyPress
                ' and both MouseWheel handlers check ReadOnly to ignore input.
                txtPriceDetails.ReadOnly = True
                VScrollBarPrice.Enabled = False
                txtNewQuantityDetails.ReadOnly = True
                VScrollBarNewQuantity.Enabled = False
            End With
        End If

    End Sub
    Private Sub frmOrderCancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initComponentsLanguage()
    End Sub

    ''' <summary>
    ''' Clearing the shared reference before disposing makes getInstance create a new form next time
    ''' instead of returning a disposed one.
    ''' </summary>
    Private Sub frmOrderCancel_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
        Me.Dispose()
    End Sub
#End Region
    ''' <summary>
    ''' Runs validation, disables both buttons against a second click, applies a price-deviation
    ''' check chosen by the contract's trade type, asks again if the order is not found, then
    ''' invokes the callback. Any "No" answer or an unhandled trade type closes without invoking it,
    ''' and the Finally block closes the form on every path.
    ''' </summary>
    Private Sub btnAmend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmend.Click
        Try
            If checkEnterOrder() Then
                btnAmend.Enabled = False
                btnWithdraw.Enabled = False
                ' Trade type 1 compares an absolute difference against orderDeviationWarning: with
                ' last 20000 and a new price of 20150 the deviation is 150, and the user is asked
                ' only if 150 exceeds that setting.
                If ContractInformation.getContractTradeType(inputOrder.contractCode) = 1 Then
                    Dim tmpContract As ContractInformation = ContractInformation.getActiveContract(inputOrder.contractCode)
                    If Not IsNothing(tmpContract) Then
                        Dim deviation As Double = Math.Abs(tmpContract.contractLast - CDbl(txtPriceDetails.Text))
                        If deviation > orderDeviationWarning Then
                            If MessageBox.Show(langString(15) & Format(deviation, "#0.0") & "! Continue ?", "Enter Order", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                    End If
                ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 3 Then
                    Dim tmpContract As ContractInformation = ContractInformation.getActiveContract(inputOrder.contractCode)
                    If Not IsNothing(tmpContract) AndAlso tmpContract.contractLast > 0 Then
                        Dim deviationPercentage As Double = (Math.Abs(CDbl(Me.txtPriceDetails.Text) - tmpContract.contractLast) / tmpContract.contractLast) * 100
                        If deviationPercentage >= 1 Then
                            If MessageBox.Show(langString(15) & Format(deviationPercentage, "#0.0") & "%" & langString(16), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                    Else
                        If MessageBox.Show(langString(771).Replace("XXXXX", inputOrder.contractCode), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            Me.Close()
                            Exit Sub
                        End If
                    End If

                ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 10 Then
                    ' Trade type 10 finds its contract through a key built from the mapped market
                    ' name. A failed mapping or key build falls back to a fixed key so the lookup
                    ' still runs; the threshold here is 2%.
                    Dim ffRequestKey As String
                    Try
                        Dim marketName As String = CStr(FFContractToMarketMapping.Item(inputOrder.contractCode))
                        ffRequestKey = ContractInformation.generateFFRequestKey(marketName, inputOrder.contractCode)
                    Catch ex As Exception
                        ffRequestKey = "---NOTHING"
                    End Try
                    Dim tmpContract As ContractInformation = ContractInformation.getActiveContract(ffRequestKey)
                    If Not IsNothing(tmpContract) AndAlso tmpContract.contractLast > 0 Then
                        Dim deviationPercentage As Double = (Math.Abs(CDbl(Me.txtPriceDetails.Text) - tmpContract.contractLast) / tmpContract.contractLast) * 100
                        If deviationPercentage >= 2 Then
                            If MessageBox.Show(langString(15) & Format(deviationPercentage, "#0.0") & "%" & langString(16), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                    Else
                        If MessageBox.Show(langString(771).Replace("XXXXX", inputOrder.contractCode), langString(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            Me.Close()
                            Exit Sub
                        End If
                    End If
                Else
                    ' Trade types other than 1, 3 and 10 close the form without calling back.
                    Me.Close()
                    Exit Sub
                End If
                ' ret is True when isOrderExist finds the order under neither state 2 nor state 1;
                ' the non-short-circuit And evaluates both checks. The user then confirms before
                ' the amendment goes through.
                Dim ret As Boolean = (Not Order.isOrderExist(inputOrder.futuresType, 2, CInt(inputOrder.orderNo))) And (Not Order.isOrderExist(inputOrder.futuresType, 1, CInt(inputOrder.orderNo)))
                If ret Then
                    If MessageBox.Show(langString(101), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Me.Close()
                        Exit Sub
                    End If
                End If
                ' The new quantity is parsed as Long and narrowed to Integer, so text beyond
                ' Integer range throws and is logged by the Catch below.
                whenThisFormClose(ACTION_AMEND, inputOrder.accountNo, inputOrder.contractCode, CInt(inputOrder.buy), CInt(inputOrder.orderType), inputOrder.futuresType, CInt(inputOrder.orderNo), CInt(inputOrder.orderQuantity - inputOrder.partialQuantity), CInt(CLng(txtNewQuantityDetails.Text)), inputOrder.price, CDbl(txtPriceDetails.Text))
            End If
        Catch ex As Exception
            writeErrorLog("frmOrderCancel", "btnAmend_Click", ex, "", "", True)
        Finally
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Withdraw applies only checkEnterOrder, without the deviation and existence prompts, and
    ''' still passes the text box values for new quantity and price.
    ''' </summary>
    Private Sub btnWithdraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWithdraw.Click
        Try
            If checkEnterOrder() Then
                btnAmend.Enabled = False
                btnWithdraw.Enabled = False
                whenThisFormClose(ACTION_WITHDRAW, inputOrder.accountNo, inputOrder.contractCode, CInt(inputOrder.buy), CInt(inputOrder.orderType), inputOrder.futuresType, CInt(inputOrder.orderNo), CInt(inputOrder.orderQuantity - inputOrder.partialQuantity), CInt(CLng(txtNewQuantityDetails.Text)), inputOrder.price, CDbl(txtPriceDetails.Text))
            End If
        Catch ex As Exception
            writeErrorLog("frmOrderCancel", "btnWithdraw_Click", ex, "", "", True)
        Finally
            Me.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when the price and quantity fields pass the checks for the order type.
    ''' Each failure shows a warning, focuses the field and returns False; a conversion error such
    ''' as non-numeric text also returns False through the Catch.
    ''' </summary>
    Private Function checkEnterOrder() As Boolean
        Try
            'Check input errors
            If inputOrder.orderType = 2 Or inputOrder.orderType = 3 And inputOrder.price <> 0 Then
                If Len(txtPriceDetails.Text) = 0 And InStr(inputOrder.contractCode, "/") < 1 Then
                    MessageBox.Show(langString(8), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    checkEnterOrder = False
                    txtPriceDetails.Focus()
                    Exit Function
                ElseIf CDbl(txtPriceDetails.Text) <= 0 And InStr(inputOrder.contractCode, "/") < 1 Then
                    MessageBox.Show(langString(9), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    checkEnterOrder = False
                    With txtPriceDetails
                        .Focus()
                        .SelectAll()
                    End With
                    Exit Function
                End If
            ElseIf inputOrder.orderType = 3 And inputOrder.price = 0 Then
                If (Len(Me.txtPriceDetails.Text) = 0) Then
                    MessageBox.Show(langString(8), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    checkEnterOrder = False
                    txtPriceDetails.Focus()
                    Exit Function
                ElseIf CDbl(Me.txtPriceDetails.Text) <> 0 Then
                    MessageBox.Show("Price must = 0 !", title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    checkEnterOrder = False
                    With txtPriceDetails
                        .Focus()
                        .SelectAll()
                    End With
                    Exit Function
                End If
            End If
            ' Every order type needs a nonempty quantity above zero; CLng on text such as "abc"
            ' throws and lands in the Catch.
            If Len(txtNewQuantityDetails.Text) = 0 Then
                MessageBox.Show(langString(10), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                checkEnterOrder = False
                txtNewQuantityDetails.Focus()
                Exit Function
            ElseIf CLng(txtNewQuantityDetails.Text) <= 0 Then
                MessageBox.Show(langString(12), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                checkEnterOrder = False
                With txtNewQuantityDetails
                    .Focus()
                    .SelectAll()
                End With
                Exit Function
            End If

            checkEnterOrder = True
        Catch ex As Exception
            checkEnterOrder = False
            writeErrorLog("frmOrderCancel", "checkEnterOrder", ex, "", "", False)
        End Try


    End Function

    ''' <summary>
    ''' The last argument is the price step for the trade type: 1 for type 1, 0.01 for type 3, and
    ''' the spread from getFFSpread for type 10. Other trade types get no handling, so the key is
    ''' processed normally.
    ''' </summary>
    Private Sub txtPriceDetails_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPriceDetails.KeyPress
        Try
            If ContractInformation.getContractTradeType(inputOrder.contractCode) = 1 Then
                advancedUpdateTextBoxwWithPlusMinus(Me.txtPriceDetails, e, 1, 22, 1)
            ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 3 Then
                advancedUpdateTextBoxwWithPlusMinus(Me.txtPriceDetails, e, 2, 22, 0.01)
            ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 10 Then
                advancedUpdateTextBoxwWithPlusMinus(Me.txtPriceDetails, e, 2, 22, modMainForm.getFFSpread(inputOrder.contractCode))
            End If
        Catch ex As Exception
            writeErrorLog("frmOrderCancel", "txtPriceDetails_KeyPress", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Codes containing "/" are tested with a binary compare, overriding Option Compare Text, and
    ''' use step 1 whatever their trade type.
    ''' </summary>
    Private Sub VScrollBarPrice_Scroll(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarPrice.Scroll
        Try
            If InStr(txtContractDetails.Text, "/", CompareMethod.Binary) <> 0 Then
                updateTextBoxByScrollBar(Me.txtPriceDetails, Me.VScrollBarPrice, e, 23, 1)
            Else
                If ContractInformation.getContractTradeType(inputOrder.contractCode) = 1 Then
                    updateTextBoxByScrollBar(Me.txtPriceDetails, Me.VScrollBarPrice, e, 21, 1)
                ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 3 Then
                    updateTextBoxByScrollBar(Me.txtPriceDetails, Me.VScrollBarPrice, e, 22, 0.01)
                ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 10 Then
                    updateTextBoxByScrollBar(Me.txtPriceDetails, Me.VScrollBarPrice, e, 22, modMainForm.getFFSpread(inputOrder.contractCode))
                End If
            End If

        Catch ex As Exception
            writeErrorLog("frmOrderCancel", "VScrollBarPrice_Scroll", ex, "", "", False)
        End Try

    End Sub

    ''' <summary>
    ''' The wheel changes the price only when enabledMouseWheel is set and the box is editable,
    ''' using the same per-type steps as the key handler.
    ''' </summary>
    Private Sub txtPriceDetails_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPriceDetails.MouseWheel
        Try
            If enabledMouseWheel Then
                If Me.txtPriceDetails.ReadOnly = False Then
                    If ContractInformation.getContractTradeType(inputOrder.contractCode) = 1 Then
                        updateTextBoxByWheel(Me.txtPriceDetails, e, 21, 1)
                    ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 3 Then
                        updateTextBoxByWheel(Me.txtPriceDetails, e, 21, 0.01)
                    ElseIf ContractInformation.getContractTradeType(inputOrder.contractCode) = 10 Then
                        updateTextBoxByWheel(Me.txtPriceDetails, e, 21, modMainForm.getFFSpread(inputOrder.contractCode))
                    End If
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmOrderCancel", "txtPriceDetails_MouseWheel", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Only digits, Backspace, '+' and '-' get through. When the current text is numeric, '+' (43)
    ''' adds one and '-' (45) subtracts one, and the key is consumed so the sign is not typed. "5"
    ''' with '-' becomes "4", while "0" stays "0" because a decrement needs a value of at least 1.
    ''' If the text is not numeric, the sign is inserted as typed.
    ''' </summary>
    Private Sub txtNewQuantityDetails_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewQuantityDetails.KeyPress
        Try
            If Me.txtNewQuantityDetails.ReadOnly = True Then
                e.Handled = True
                Exit Sub
            End If
            If Not Char.IsDigit(e.KeyChar) And Not isBackspace(e.KeyChar) And Not isPlusOrMinus(e.KeyChar) Then
                e.Handled = True
                Exit Sub
            End If

            If IsNumeric(txtNewQuantityDetails.Text) Then
                If Convert.ToInt32(e.KeyChar) = 43 Then
                    txtNewQuantityDetails.Text = CStr(CLng(txtNewQuantityDetails.Text) + 1)
                    e.Handled = True
                ElseIf Convert.ToInt32(e.KeyChar) = 45 Then
                    If CLng(txtNewQuantityDetails.Text) >= 1 Then
                        txtNewQuantityDetails.Text = CStr(CLng(txtNewQuantityDetails.Text) - 1)
                    End If
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmOrderCancel", "txtNewQuantityDetails_KeyPress", ex, "", "", False)
        End Try

    End Sub

    Private Sub txtNewQuantityDetails_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNewQuantityDetails.MouseWheel
        Try
            If enabledMouseWheel Then
                If Me.txtNewQuantityDetails.ReadOnly = False Then
                    updateTextBoxByWheel(Me.txtNewQuantityDetails, e, 21, 1)
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmOrderCancel", "txtNewQuantityDetails_MouseWheel", ex, "", "", False)
        End Try
    End Sub

    Private Sub VScrollBarNewQuantity_Scroll(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarNewQuantity.Scroll
        ' On a vertical scroll bar the up arrow raises decrement events, so decrement events add
        ' one and increment events subtract one, flooring at 0. This handler does not check
        ' ReadOnly; in the non-outstanding case initForm disables the bar instead.
        If e.Type = ScrollEventType.SmallDecrement Or e.Type = ScrollEventType.LargeDecrement Then
            If IsNumeric(txtNewQuantityDetails.Text) Then
                txtNewQuantityDetails.Text = CStr(CLng(txtNewQuantityDetails.Text) + 1)
            End If
        ElseIf e.Type = ScrollEventType.SmallIncrement Or e.Type = ScrollEventType.LargeIncrement Then
            If IsNumeric(txtNewQuantityDetails.Text) Then
                If CLng(txtNewQuantityDetails.Text) >= 1 Then
                    txtNewQuantityDetails.Text = CStr(CLng(txtNewQuantityDetails.Text) - 1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes without invoking the callback, so the caller receives no action.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the title, labels and button captions from the language table; called when the form
    ''' loads.
    ''' </summary>
    Public Sub initComponentsLanguage()
        Me.Text = langString(544)
        Me.lblContract.Text = langString(545)
        Me.lblPrice.Text = langString(546)
        lblOrderType.Text = langString(547)
        lblBuySell.Text = langString(548)
        lblOriginalQuantity.Text = langString(549)
        lblNewQuantity.Text = langString(550)
        lblAccount.Text = langString(551)
        lblOrderNumber.Text = langString(552)
        btnAmend.Text = langString(553)
        btnWithdraw.Text = langString(554)
    End Sub
End Class
