Option Strict Off
Option Explicit On

' frmMain's order-entry panel, quote display, status strip and order lists.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Enter order and quote display"
    ''' <summary>
    ''' Handles the price scroll bar. The step follows the contract's trade type: 1 for type 1, 0.01
    ''' for type 3, and the contract's FF spread for type 10. Any other trade type leaves the price
    ''' text unchanged.
    ''' </summary>
    Private Sub VScrollBarEnterOrder_Price_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarEnterOrder_Price.Scroll
        Try
            ' An auction order keeps price 0, so scroll events are ignored while AO is checked,
            ' even if one arrives before the bar is disabled.
            If chkEnterOrder_AO.Checked Then Exit Sub
            Select Case ContractInformation.getContractTradeType(txtEnterOrder_ID.Text)
                Case 1
                    ' A code with "/" after its first character passes 23 instead of 22 to the
                    ' helper. InStr is 1-based, so a slash in the first position is treated like a
                    ' plain code.
                    If InStr(txtEnterOrder_ID.Text, "/", CompareMethod.Text) > 1 Then
                        updateTextBoxByScrollBar(txtEnterOrder_Price, VScrollBarEnterOrder_Price, e, 23, 1)
                    Else
                        updateTextBoxByScrollBar(txtEnterOrder_Price, VScrollBarEnterOrder_Price, e, 22, 1)
                    End If
                Case 3 : updateTextBoxByScrollBar(txtEnterOrder_Price, VScrollBarEnterOrder_Price, e, 22, 0.01)
                Case 10 : updateTextBoxByScrollBar(txtEnterOrder_Price, VScrollBarEnterOrder_Price, e, 22, getFFSpread(txtEnterOrder_ID.Text))
            End Select
        Catch ex As Exception
            writeErrorLog("frmMain", "VScrollBarEnterOrder_Price_Scroll", ex, "", "", False)
        End Try
    End Sub

    Private Sub VScrollBarEnterOrder_Quantity_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarEnterOrder_Quantity.Scroll
        Try
            ' Quantity always moves in whole steps of 1, whatever the contract type.
            updateTextBoxByScrollBar(txtEnterOrder_Quantity, VScrollBarEnterOrder_Quantity, e, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "VScrollBarEnterOrder_Quantity_Scroll", ex, "", "", False)
        End Try
    End Sub

    ' An auction order has price 0 (checkEnterOrder requires it), so the price is locked while AO is on.
    Private Sub chkEnterOrder_AO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnterOrder_AO.CheckedChanged
        Try
            ' Checking AO forces the price to "0". Unchecking only unlocks the box and the bar, so
            ' the 0 stays until the user changes it.
            If chkEnterOrder_AO.Checked Then txtEnterOrder_Price.Text = "0"
            txtEnterOrder_Price.ReadOnly = chkEnterOrder_AO.Checked
            VScrollBarEnterOrder_Price.Enabled = Not chkEnterOrder_AO.Checked
        Catch ex As Exception
            writeErrorLog("frmMain", "chkEnterOrder_AO_CheckedChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub chkEnterOrder_Markup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnterOrder_Markup.CheckedChanged
        ' Skipping this while the form loads stops the initial checkbox value from overwriting
        ' orderIsMarkUp and the settings checkbox.
        If isFormInitializing Then Exit Sub
        Try
            orderIsMarkUp = chkEnterOrder_Markup.Checked
            ' The settings checkbox is kept in step, so both places always show the same markup
            ' choice.
            chkSettings_MarkUp.Checked = orderIsMarkUp
            ' With markup on, the label shows orderMarkup formatted with no decimals; with it off,
            ' the label shows "0" whatever orderMarkup holds.
            lblEnterOrder_MarkupDetails.Text = If(orderIsMarkUp, Format(orderMarkup, "#0"), "0")
        Catch ex As Exception
            writeErrorLog("frmMain", "chkEnterOrder_Markup_CheckedChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnSearchContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchContract.Click
        Try
            Dim frm As frmSearchContract = frmSearchContract.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchContract
            ' This initiator sends the picked contract to the bid/ask panel, not to the
            ' enter-order panel that the other search buttons use.
            frm.initiator = searchFromBidAndAsk
            frm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnSearchContract_Click", ex, "", "", False)
        End Try
    End Sub

    ' Shows a typed code in the price rows and the 5 bid/ask, as frm10DepthPopUp's display does.
    Private Sub showCodeContract(ByVal contract As String)
        ' A type-10 contract needs monitor permission. It is requested by a key built from its FF
        ' market and the contract, while other contracts are requested by their plain code.
        If ContractInformation.getContractTradeType(contract) = 10 Then
            If Not AllowFFMonitor Then
                MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim key As String
            Try
                key = ContractInformation.generateFFRequestKey(CStr(FFContractToMarketMapping(contract)), contract)
            Catch ex As Exception
                ' If the contract has no entry in the market map, the lookup throws, and this
                ' fixed key is passed on in place of a built one.
                key = "---NOTHING"
            End Try
            change5BidAskPriceGrid(key)
        Else
            change5BidAskPriceGrid(contract)
        End If
        fgBidAndAskRefresh()
        ' The panels are updated only when the grid reports a current contract. The raw code is
        ' passed, and changeDisplayContract itself swaps a type-10 code for its FF name.
        If ContractInformation.fgBidAndAskCurrentContract <> "" Then changeDisplayContract(contract)
    End Sub

    Private Sub txtCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        Try
            ' Every key press goes through the shared plus/minus helper first. Enter then shows
            ' whatever text the box holds.
            advancedUpdateTextBoxwWithPlusMinus(txtCode, e, 11, ALLRANGE, 0)
            If isEnter(e.KeyChar) Then showCodeContract(txtCode.Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtCode_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnDisplayContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayContract.Click
        Try
            showCodeContract(txtCode.Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnDisplayContract_Click", ex, "", "", False)
        End Try
    End Sub

    ' The feed's current quote of the order-entry contract, shown in the top price rows.
    Private Sub btnQuoteRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuoteRequest.Click
        Try
            ' The code box is set to the order-entry contract, so both boxes name the contract
            ' being quoted.
            txtCode.Text = txtEnterOrder_ID.Text
            showCodeContract(txtEnterOrder_ID.Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnQuoteRequest_Click", ex, "", "", False)
        End Try
    End Sub

    ' A bid/ask cell gives the order-entry price (with the markup on trade type 1) and the default quantity.
    Private Sub fgBidAndAsk_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgBidAndAsk.ClickEvent
        Try
            With fgBidAndAsk
                Dim contract As String = ContractInformation.fgBidAndAskCurrentContract
                ' With no contract loaded in the grid, a click does nothing, not even the popup
                ' update below.
                If contract = "" Then Exit Sub
                changeDisplayContract(contract)
                ' Under AO the price and quantity are left alone, but the current values are still
                ' passed to the popup at the end.
                If Not chkEnterOrder_AO.Checked Then
                    ' The clicked column's row-0 cell is read as the price. A non-numeric cell,
                    ' such as an empty one, clears both price and quantity.
                    If IsNumeric(.get_TextMatrix(0, .Col)) Then
                        Dim markUp As Double = 0
                        ' The markup applies only when it is switched on and the entered contract
                        ' is trade type 1. Otherwise the cell price is used as it is.
                        If orderIsMarkUp AndAlso ContractInformation.getContractTradeType(txtEnterOrder_ID.Text) = 1 Then markUp = orderMarkup
                        ' Columns below 5 subtract the markup and the rest add it. For example, a
                        ' cell of 100 with markup 2 gives 98 in column 3 and 102 in column 6.
                        Dim price As Double = CDbl(.get_TextMatrix(0, .Col)) + If(.Col < 5, -markUp, markUp)
                        ' A result of 0 or less becomes "0" unless the code contains "/", which
                        ' keeps a negative value. For example, a cell of 1 with markup 2 in column
                        ' 3 gives "0" for a plain code but "-1" for a code with a slash.
                        If price > 0 Or InStr(txtEnterOrder_ID.Text, "/", CompareMethod.Text) > 0 Then
                            ' The number format is chosen from the cell's own text, so the price
                            ' keeps the same decimal places as the quote it came from.
                            txtEnterOrder_Price.Text = Format(price, getAppropriateNumberFormat(.get_TextMatrix(0, .Col)))
                        Else
                            txtEnterOrder_Price.Text = "0"
                        End If
                        txtEnterOrder_Quantity.Text = CStr(orderDefaultQuantity)
                    Else
                        txtEnterOrder_Price.Text = ""
                        txtEnterOrder_Quantity.Text = ""
                    End If
                End If
                PassValueToPopUp_EnterOrder(txtEnterOrder_ID.Text, txtEnterOrder_Price.Text, txtEnterOrder_Quantity.Text)
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fgBidAndAsk_ClickEvent", ex, "", "", False)
        End Try
    End Sub

    ' Hidden button: a dump of the monitored contracts and the feed's update count.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Contract names are joined with a space after each one and written to the normal log
            ' together with the feed's received-update count.
            Dim names As String = ""
            For Each c As ContractInformation In ContractInformation.activeContractsColl
                names &= c.contractName & " "
            Next
            writeNormalLog("frmMain", "Button1_Click", names, CStr(SLS_receivedUpdateCount), "")
        Catch ex As Exception
            writeErrorLog("frmMain", "Button1_Click", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Status strip"
    ' which: W web service, P local futures feed, O order feed.
    Private Function statusToolTipText(ByVal which As String) As String
        ' The FF status is added only when foreign futures are both enabled and tradable. Any
        ' letter other than "W" or "P" is reported as the order feed.
        Select Case which
            Case "W"
                Dim s As String = "Web Service " & webServiceStatus
                If FFEnabled AndAlso isFFTradable Then s &= " / FF " & webServiceStatusFF
                Return s
            Case "P" : Return btnStatus_LocalFutures.Text & " " & feedStateText(GetState(connIDLocalFutures))
            Case Else : Return btnStatus_Order.Text & " " & feedStateText(GetState(connIDFUTADV))
        End Select
    End Function

    ' Feed states 0 disconnected, 1 connecting, 2 connected, 3 error.
    Private Function feedStateText(ByVal state As Integer) As String
        ' A state outside 0 to 3 is shown with the text for 3. For example, state 2 reads
        ' langString(932), and state -1 or 7 reads langString(933).
        Return langString(930 + If(state < 0 OrElse state > 3, 3, state))
    End Function

    Private Sub statusMouseMove(ByVal tip As ToolTip, ByVal ctl As Control, ByVal which As String)
        Try
            ' The text is rebuilt on every mouse move, so the tooltip follows status changes while
            ' the pointer stays on the control.
            tip.SetToolTip(ctl, statusToolTipText(which))
        Catch ex As Exception
            writeErrorLog("frmMain", "statusMouseMove", ex, which, "", False)
        End Try
    End Sub

    Private Sub statusClick(ByVal which As String)
        Try
            MessageBox.Show(statusToolTipText(which), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            writeErrorLog("frmMain", "statusClick", ex, which, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The button and its panel share this handler, so hovering over either one shows the same
    ''' tooltip.
    ''' </summary>
    Private Sub btnStatus_WebService_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnStatus_WebService.MouseMove, panelStatus_WebService.MouseMove
        statusMouseMove(ToolTip_statusWebService, CType(sender, Control), "W")
    End Sub

    Private Sub btnStatus_LocalFutures_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnStatus_LocalFutures.MouseMove, panelStatus_LocalFutures.MouseMove
        statusMouseMove(ToolTip_statusLocalFutures, CType(sender, Control), "P")
    End Sub

    Private Sub btnStatus_Order_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnStatus_Order.MouseMove, panelStatus_Order.MouseMove
        statusMouseMove(ToolTip_statusOrder, CType(sender, Control), "O")
    End Sub

    Private Sub btnStatus_WebService_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatus_WebService.MouseLeave, panelStatus_WebService.MouseLeave
        ' Clearing the tooltip on leave means the next hover sets fresh text and never shows a
        ' stale status.
        ToolTip_statusWebService.RemoveAll()
    End Sub

    Private Sub btnStatus_LocalFutures_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatus_LocalFutures.MouseLeave, panelStatus_LocalFutures.MouseLeave
        ToolTip_statusLocalFutures.RemoveAll()
    End Sub

    Private Sub btnStatus_Order_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatus_Order.MouseLeave, panelStatus_Order.MouseLeave
        ToolTip_statusOrder.RemoveAll()
    End Sub

    Private Sub btnStatus_WebService_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatus_WebService.Click
        statusClick("W")
    End Sub

    Private Sub btnStatus_LocalFutures_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatus_LocalFutures.Click
        statusClick("P")
    End Sub

    Private Sub btnStatus_Order_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatus_Order.Click
        statusClick("O")
    End Sub
#End Region

#Region "Order lists"
    ' Withdraws the selected outstanding (tab 0) or pending (tab 1) order, as btnOrderFF_Click does.
    Private Sub btnOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrder.Click
        Try
            ' Only tabs 0 and 1 can withdraw. Tab 2 uses the same button with different text, but
            ' nothing happens here.
            If AxSSTabOrder_NotDone.Tab > 1 Then Exit Sub
            ' The button is disabled during the call to block repeat clicks. Finally re-enables it
            ' even after an error.
            btnOrder.Enabled = False
            If frmOrderCancel.isFormCreated() Then frmOrderCancel.getInstance.Close()
            With fgOrder_NotDone
                ' When rows exist but the header row is selected, the last row is withdrawn.
                If .Rows > 1 And .Row = 0 Then .Row = .Rows - 1
                If .Row > 0 Then
                    ' Column 2 holds the quantity, with column 3 used when it is empty. Column 8
                    ' holds the order number and column 0 the account, and non-numeric text throws
                    ' into the Catch.
                    Dim quantity As Integer = CInt(If(.get_TextMatrix(.Row, 2) <> "", .get_TextMatrix(.Row, 2), .get_TextMatrix(.Row, 3)))
                    Dim orderNo As Integer = CInt(.get_TextMatrix(.Row, 8))
                    ' withdrawOrder returns -1 on error and 0 for an unknown futures type. Testing
                    ' for <= 0 treats both as a failure.
                    If withdrawOrder(.get_TextMatrix(.Row, 0), "L", orderNo, quantity) <= 0 Then
                        MessageBox.Show(langString(47), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        Order.setJustEnteredOrderAsCancel(orderNo)
                    End If
                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "btnOrder_Click", ex, "", "", True)
        Finally
            btnOrder.Enabled = True
        End Try
    End Sub

    ' Outstanding orders open frmOrderCancel for amend or withdraw; pending ones for withdraw only.
    Private Sub fgOrder_NotDone_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgOrder_NotDone.DblClick
        Try
            ' The collection is chosen before the tab check, but on tab 2 the method exits before
            ' using it.
            Dim coll As Integer = If(AxSSTabOrder_NotDone.Tab = 0, Order.OUTSTANDING, Order.PENDING)
            If AxSSTabOrder_NotDone.Tab > 1 Then Exit Sub
            With fgOrder_NotDone
                ' The order must still be in the collection, since the grid row may be out of date
                ' by the time of the double-click.
                If .Row > 0 AndAlso Order.isOrderExist("L", coll, CInt(.get_TextMatrix(.Row, 8))) Then
                    Dim findOrder As Order = Order.getOrderFromCollections("L", .get_TextMatrix(.Row, 8), coll)
                    If Not IsNothing(findOrder) Then
                        Dim withdrawForm As frmOrderCancel = frmOrderCancel.getInstance
                        withdrawForm.whenThisFormClose = AddressOf notifiedFromOrderCancel
                        ' True is passed only for an outstanding order, which lets the form amend
                        ' as well as withdraw.
                        withdrawForm.initForm(findOrder, coll = Order.OUTSTANDING)
                        withdrawForm.Show()
                    End If
                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrder_NotDone_DblClick", ex, "", "", True)
        End Try
    End Sub

    Private Sub fgOrder_NotDone_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgOrder_NotDone.SelChange
    End Sub

    Private Sub btnOrder_PullAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrder_PullAll.Click
        pullAllOrders()
    End Sub

    ' Withdraws every outstanding local order the grid shows, after one confirmation.
    Private Sub pullAllOrders()
        Try
            ' A pull-all starts only while bulkCancelNumber is -1. Any other value exits at once.
            If bulkCancelNumber <> -1 Then Exit Sub
            If MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            btnOrder_PullAll.Enabled = False
            Dim shown As New List(Of Order)
            ' Orders are gathered into a list first, so the index loop over the collection is
            ' finished before any withdraw or cancel marking runs. Indexes are 1-based up to the
            ' count.
            For i As Integer = 1 To CInt(Order.getCollectionCount("L", Order.OUTSTANDING))
                Dim odr As Order = Order.getOrderFromCollections("L", i, Order.OUTSTANDING)
                ' Only orders that orderShown accepts are included, so orders hidden by the
                ' current filters are not withdrawn.
                If odr IsNot Nothing AndAlso orderShown(odr, False, False) Then shown.Add(odr)
            Next
            Dim failed As Boolean = False
            For Each odr As Order In shown
                ' The unfilled remainder is withdrawn. For example, an order of 10 with 4
                ' partially filled withdraws 6.
                If withdrawOrder(odr.accountNo, "L", CInt(odr.orderNo), CInt(odr.orderQuantity - odr.partialQuantity)) <= 0 Then
                    ' One failure does not stop the others. A single warning is shown after every
                    ' order has been tried.
                    failed = True
                Else
                    Order.setJustEnteredOrderAsCancel(odr.orderNo)
                End If
            Next
            If failed Then MessageBox.Show(langString(47), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            writeErrorLog("frmMain", "pullAllOrders", ex, "", "", True)
        Finally
            ' Pull All is re-enabled only when tab 0 is selected, matching the tab click handler.
            btnOrder_PullAll.Enabled = (AxSSTabOrder_NotDone.Tab = 0)
        End Try
    End Sub

    ' With "Mouse click to display Done orders price", a done row shows its contract and price.
    Private Sub fgOrder_Done_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgOrder_Done.ClickEvent
        Try
            ' With this setting off, clicking a done row does nothing.
            If Not mouseClickDisplayDonePrice Then Exit Sub
            With fgOrder_Done
                If .Row < 1 Then Exit Sub
                ' Column 1 holds the contract and column 4 the done price. The contract is sent
                ' straight to the grid, without the type-10 key or the permission check that
                ' showCodeContract applies.
                Dim contract As String = .get_TextMatrix(.Row, 1)
                txtCode.Text = contract
                change5BidAskPriceGrid(contract)
                changeDisplayContract(contract)
                ' Under AO, or when the price cell is not numeric, the order-entry price and
                ' quantity are kept.
                If Not chkEnterOrder_AO.Checked AndAlso IsNumeric(.get_TextMatrix(.Row, 4)) Then
                    txtEnterOrder_Price.Text = Format(CDbl(.get_TextMatrix(.Row, 4)), getAppropriateNumberFormat(.get_TextMatrix(.Row, 4)))
                    txtEnterOrder_Quantity.Text = CStr(orderDefaultQuantity)
                End If
                PassValueToPopUp_EnterOrder(contract, txtEnterOrder_Price.Text, txtEnterOrder_Quantity.Text)
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrder_Done_ClickEvent", ex, "", "", False)
        End Try
    End Sub

    ' Re-opens the done notification of the order, so the dealer can call the client.
    Private Sub fgOrder_Done_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgOrder_Done.DblClick
        Try
            With fgOrder_Done
                If .Row < 1 Then Exit Sub
                ' Column 8 holds the order number, which is looked up only among local done
                ' orders. A row with no match exits quietly.
                Dim odr As Order = Order.getOrderFromCollections("L", .get_TextMatrix(.Row, 8), Order.DONE)
                If IsNothing(odr) Then Exit Sub
                Dim phone As String = AccountInformation.getTelephoneNumber(odr.accountNo)
                ' The mobile number is used only when the telephone lookup returns Nothing. An
                ' empty telephone string is kept as it is.
                If IsNothing(phone) Then phone = AccountInformation.getMobileNumber(odr.accountNo)
                Dim frm As New frmOrderDoneNotification
                frm.TopMost = True
                frm.initForm(odr, phone, AccountInformation.getClientName(odr.accountNo))
                ' A new notification form is built on every double-click, so several can be open
                ' at once, unlike the shared instances used elsewhere.
                showPopUpWindow(frm)
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrder_Done_DblClick", ex, "", "", False)
        End Try
    End Sub
#End Region

End Class
