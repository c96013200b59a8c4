' Presents one existing alert order in a dialog, lets the user change its price type, comparison
' and price, and reports the result through the whenThisFormClose callback. Callers get the shared
' instance from getInstance, assign whenThisFormClose, and call initForm once the form has loaded,
' because Load refills both combo boxes and resets their selection to 0. Amend validates the price
' and passes the original order and a new one to the callback with AMENDORDER. Remove passes the
' original order and Nothing with REMOVEORDER. Every close clears the shared instance and sets
' readyToCheckAlertCollection.
Option Strict Off
Option Explicit On
Public Class frmChangeAlertOrder
    Inherits System.Windows.Forms.Form

    Private Shared _form As frmChangeAlertOrder

    ''' <summary>
    ''' Reuses the open form if there is one, so only one instance exists at a time.
    ''' </summary>
    Public Shared Function getInstance() As frmChangeAlertOrder
        If IsNothing(_form) Then
            _form = New frmChangeAlertOrder
        Else
            ' Clears the previous caller's callback so a reused form never reports to it; the
            ' caller must assign whenThisFormClose again after each call.
            _form.whenThisFormClose = Nothing
        End If

        Return _form
    End Function

    ''' <summary>
    ''' For REMOVEORDER, newOrder is Nothing.
    ''' </summary>
    Public Delegate Sub onFormChangeAlertOrderClose(ByVal oriOrder As AlertOrder, ByVal newOrder As AlertOrder, ByVal action As Integer)
    Public whenThisFormClose As onFormChangeAlertOrderClose

    Public Const AMENDORDER As Integer = 1
    Public Const REMOVEORDER As Integer = 2

    ''' <summary>
    ''' Set by initForm. Amend copies the fields the user cannot edit from this order.
    ''' </summary>
    Dim originalAlertOrder As AlertOrder

    Private Sub txtPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged

    End Sub

    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrice.KeyPress
        Try
            ' Price adjustment depends on the contract's trade type. Only types 1 and 3 are
            ' handled; for any other type this handler leaves the key press alone.
            Dim tradeType As Integer = getContractTradeType(txtContract.Text)
            If tradeType = 1 Then
                advancedUpdateTextBoxwWithPlusMinus(txtPrice, e, 1, 21, 1)
            ElseIf tradeType = 3 Then
                advancedUpdateTextBoxwWithPlusMinus(txtPrice, e, 2, 21, 0.01)
            End If
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "txtPrice_KeyPress", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same trade-type split as the key press handler. Other types ignore the scroll.
    ''' </summary>
    Private Sub VScrollBarPrice_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarPrice.Scroll
        Try
            Dim tradeType As Integer = getContractTradeType(txtContract.Text)

            If tradeType = 1 Then
                updateTextBoxByScrollBar(txtPrice, VScrollBarPrice, e, 21, 1)
            ElseIf tradeType = 3 Then
                updateTextBoxByScrollBar(txtPrice, VScrollBarPrice, e, 21, 0.01)
            End If
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "VScrollBarPrice_Scroll", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtPrice_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPrice.MouseWheel
        Try
            ' The wheel adjusts the price only while the shared enabledMouseWheel flag is on.
            If enabledMouseWheel Then
                Dim tradeType As Integer = getContractTradeType(txtContract.Text)
                If tradeType = 1 Then
                    updateTextBoxByWheel(txtPrice, e, 21, 1)
                ElseIf tradeType = 3 Then
                    updateTextBoxByWheel(txtPrice, e, 21, 0.01)
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "txtPrice_MouseWheel", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmChangeAlertOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not IsNothing(Me.Owner) Then
                ' Places the dialog 300 pixels below the owner's top edge, aligned with its left
                ' edge.
                Me.Top = Owner.Top + 300
                Me.Left = Owner.Left
            End If
            initComponentsLanguage()
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "frmChangeAlertOrder_Load", ex, "", "", False)
        End Try
    End Sub

    Public Sub initForm(ByRef oriAlert As AlertOrder)
        Try
            originalAlertOrder = oriAlert
            txtContract.Text = oriAlert.contract
            txtAC.Text = oriAlert.account
            ' The combo index is stored directly as priceType, and compare in the next line, so
            ' the item order filled in initComponentsLanguage must match those values.
            cboPriceType.SelectedIndex = oriAlert.priceType
            cboCompare.SelectedIndex = oriAlert.compare
            ' With Option Strict Off, limitPrice is converted to text implicitly.
            txtPrice.Text = oriAlert.limitPrice
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "initForm", ex, "", "", False)
        End Try
    End Sub

    Private Sub initComponentsLanguage()
        Try
            Me.Text = langString(228)

            gpBox.Text = langString(229)
            lblContract.Text = langString(230)
            lblPriceType.Text = langString(231)
            With cboPriceType
                .Items.Clear()
                .Items.Add(langString(75))
                .Items.Add(langString(76))
                .Items.Add(langString(77))
                ' Resets the selection on every load. Any values set by an earlier initForm are
                ' lost.
                .SelectedIndex = 0
            End With

            With cboCompare
                .Items.Clear()
                ' Index 0 is "<=" and index 1 is ">=". Amend saves these indexes into
                ' AlertOrder.compare.
                .Items.Add("<=")
                .Items.Add(">=")
                .SelectedIndex = 0
            End With
            lblCompare.Text = langString(232)
            lblPrice.Text = langString(233)

            lblAC.Text = langString(235)

            btnAmend.Text = langString(236)
            btnRemove.Text = langString(237)
            btnClose.Text = langString(238)
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmChangeAlertOrder_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
        ' Runs on every close path, including the window's close box, which invokes no callback.
        readyToCheckAlertCollection = True
    End Sub

    Private Sub btnAmend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmend.Click
        ' Exit Sub still runs Finally, so this flag is what keeps the dialog open after a failed
        ' check.
        Dim keepOpen As Boolean = False
        Try
            If txtPrice.Text.Length = 0 Then
                MessageBox.Show(langString(36), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPrice.Focus()
                keepOpen = True
                Exit Sub
            ElseIf Not IsNumeric(txtPrice.Text) OrElse txtPrice.Text <= 0 Then
                MessageBox.Show(langString(37), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                With txtPrice
                    .Focus()
                    .SelectAll()
                End With
                keepOpen = True
                Exit Sub
            End If

            ' Only compare, priceType and limitPrice come from the controls. Contract, account and
            ' futuresType stay as in the original.
            Dim newOrder As New AlertOrder
            newOrder.contract = originalAlertOrder.contract
            newOrder.account = originalAlertOrder.account
            newOrder.compare = cboCompare.SelectedIndex
            newOrder.priceType = cboPriceType.SelectedIndex
            newOrder.limitPrice = txtPrice.Text
            newOrder.futuresType = originalAlertOrder.futuresType

            ' If no callback is assigned, Amend simply closes without reporting.
            If Not IsNothing(whenThisFormClose) Then whenThisFormClose.Invoke(originalAlertOrder, newOrder, AMENDORDER)
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "btnAmend_Click", ex, "", "", False)
        Finally
            ' Also closes when an exception was logged, so an error does not leave the dialog
            ' open.
            If Not keepOpen Then Me.Close()
        End Try

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' Removal needs no confirmation or validation and closes the dialog in all cases.
            If Not IsNothing(whenThisFormClose) Then whenThisFormClose.Invoke(originalAlertOrder, Nothing, REMOVEORDER)
        Catch ex As Exception
            writeErrorLog("frmChangeAlertOrder", "btnRemove_Click", ex, "", "", False)
        Finally
            Me.Close()
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without invoking the callback.
        Me.Close()
    End Sub

End Class
