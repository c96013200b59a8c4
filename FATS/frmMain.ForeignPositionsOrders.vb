' Drives the main form's foreign futures panels: the 20-price-depth power bar, the position and
' equity grids with their account picker, and the small summary of foreign futures orders. An
' account typed or picked in cboFFP_AvgAC is resolved through AccountInformation and stored as the
' current foreign futures account; positions and equity are then fetched and both grids redrawn.
' Withdrawals read the selected row of fgOrder_NotDoneFF, call withdrawOrder and mark the order as
' cancelling. Filter controls all funnel into fgOrderRefreshMainFF, and each handler logs
' exceptions through writeErrorLog instead of rethrowing them.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Public Sub"
    ''' <summary>
    ''' if reset = true, it will set the volumn of 20 price power bars to 0 (no name appear in the bar) and resize and reposit it
    ''' if reset = false, it will use volumn from the current contract to change the 20 price power bars
    ''' </summary>
    ''' <param name="reset">Boolean value enable or disable price depth powerbar after change operations</param>
    Public Sub change20PriceDepthPowerBars(ByVal reset As Boolean)
        ' Static, so the value is kept across calls; it is the combined pixel width of the bid and
        ' ask bars, and the fallback split of 208 plus 208 equals it.
        Static totalBarSize As Integer = 416

        Try
            Dim bidWidth, askWidth, bidPrice, askPrice As Integer
            Dim currentContract As ContractInformation20PriceDepth = ContractInformation20PriceDepth.current20PriceDepthContract

            ' The positive-sum test keeps the division below from dividing by zero, so an empty
            ' book falls through to the equal split.
            If Not IsNothing(currentContract) AndAlso ContractInformation20PriceDepth.bid20SumQuantity + ContractInformation20PriceDepth.ask20SumQuantity > 0 AndAlso Not reset Then
                ' Bid share of the total width. For example, bid 300 and ask 100 give 416 * 0.75 =
                ' 312. The ask bar takes the remainder, 104, so the two always add up to 416
                ' whatever CInt rounds to.
                bidWidth = CInt(totalBarSize * (ContractInformation20PriceDepth.bid20SumQuantity / (ContractInformation20PriceDepth.bid20SumQuantity + ContractInformation20PriceDepth.ask20SumQuantity)))
                askWidth = totalBarSize - bidWidth
                ' Despite their names, askPrice and bidPrice carry the summed quantities that are
                ' shown as the bar captions.
                askPrice = ContractInformation20PriceDepth.ask20SumQuantity
                bidPrice = ContractInformation20PriceDepth.bid20SumQuantity
            Else
                ' Used on reset, when there is no current contract, or when both sums are zero:
                ' two equal halves captioned 0.
                askWidth = 208
                bidWidth = 208
                askPrice = 0
                bidPrice = 0
            End If

            ' When the depth panel has been ejected, its own frm20Price instance gets the update;
            ' otherwise the labels on this form are changed.
            If Price20Depth_Eject Then
                Dim form20Price As frm20Price = frm20Price.getInstance()

                form20Price.lbl20PriceDepth_PowerBarBid.Width = bidWidth

                form20Price.lbl20PriceDepth_PowerBarAsk.Width = askWidth
                ' The ask bar starts where the bid bar ends, so the two labels sit side by side
                ' and span the full width.
                form20Price.lbl20PriceDepth_PowerBarAsk.Left = form20Price.lbl20PriceDepth_PowerBarBid.Left + form20Price.lbl20PriceDepth_PowerBarBid.Width

                form20Price.lbl20PriceDepth_PowerBarAsk.Text = askPrice
                form20Price.lbl20PriceDepth_PowerBarBid.Text = bidPrice
            Else
                lbl20PriceDepth_PowerBarBid.Width = bidWidth

                lbl20PriceDepth_PowerBarAsk.Width = askWidth
                lbl20PriceDepth_PowerBarAsk.Left = lbl20PriceDepth_PowerBarBid.Left + lbl20PriceDepth_PowerBarBid.Width

                lbl20PriceDepth_PowerBarAsk.Text = askPrice
                lbl20PriceDepth_PowerBarBid.Text = bidPrice
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "change20PriceDepthPowerBars", ex, "", "", False)
        End Try
    End Sub

#Region "Future Position and Equity"

    Private Sub btnFFP_EquityShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFFP_EquityShow.Click
        Try
            ' The button caption flips between langString(43) and langString(42) together with the
            ' grid's visibility, so it always matches the current state.
            If fgFFP_Equity.Visible Then
                btnFFP_EquityShow.Text = langString(43)
                fgFFP_Equity.Visible = False
            Else
                btnFFP_EquityShow.Text = langString(42)
                fgFFP_Equity.Visible = True
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFFP_Show_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboFFP_AvgAC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFFP_AvgAC.SelectedIndexChanged
        'auto update after a selection from user
        Try
            ' DoEvents lets pending UI messages run before the account switch. Picking an item
            ' also changes the text, so the TextChanged handler below calls changeDisplayAccount
            ' as well.
            Application.DoEvents()
            changeDisplayAccount(cboFFP_AvgAC.SelectedItem)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboFF_AvgAC_SelectedIndexChanged", ex, "", "", True)
        End Try
    End Sub

    Private Sub btnFFP_AvgDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFFP_AvgDisplay.Click
        Try
            ' Nothing happens when foreign futures are disabled or not tradable; no message is
            ' shown in that case.
            If FFEnabled AndAlso isFFTradable Then
                Dim targetAccount As AccountInformation
                ' The combo stays disabled while the account is checked and loaded; the Finally
                ' block re-enables it on every path, including errors.
                cboFFP_AvgAC.Enabled = False
                If Len(cboFFP_AvgAC.Text) = 0 Then
                    MessageBox.Show(langString(13), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    With cboFFP_AvgAC
                        .Focus()
                        .SelectAll()
                    End With
                Else
                    targetAccount = AccountInformation.getAccount(2, cboFFP_AvgAC.Text)
                    If Not IsNothing(targetAccount) Then
                        ' An account without a foreign futures code gets message 760, with XXXXXX
                        ' and YYYYYY replaced by the account name and code.
                        If targetAccount.accountCodeFF <> "" Then
                            ' Only accounts whose foreign futures type is "A" may be displayed;
                            ' any other type gets message 774.
                            If targetAccount.accountFFType <> "A" Then
                                MessageBox.Show(langString(774), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else
                                ' OrElse short-circuits, so supervisors never see the confirmation
                                ' dialog; everyone else must answer Yes.
                                If isSupervisor OrElse MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    ' The shared current account is set before the fetches, which
                                    ' take no account argument. The grids are refreshed only after
                                    ' both fetches.
                                    AccountInformation.currentAccountStringFF = targetAccount.accountCodeFF

                                    '2010.06.01 update the foreign future information using the new account code
                                    getPositionsFF()
                                    getEquityFF()

                                    fgFFP_PositionRefresh()
                                    fgFFP_EquityRefresh(True)

                                End If
                            End If
                        Else
                            MessageBox.Show(langString(760).Replace("XXXXXX", targetAccount.name).Replace("YYYYYY", targetAccount.accountCode), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Else
                        MessageBox.Show(langString(14), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFFP_AvgDisplay_Click", ex, "", "", True)
        Finally
            cboFFP_AvgAC.Enabled = True
        End Try
    End Sub

    Private Sub cboFFP_AvgAC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFFP_AvgAC.KeyPress
        Try
            ' advancedUpdateComboBox runs on every key before the Enter check.
            advancedUpdateComboBox(cboFFP_AvgAC, e, 11)

            If isEnter(e.KeyChar) Then
                Try
                    ' Replaces a nickname with the account it maps to. If the lookup throws, the
                    ' error is swallowed and the typed text is kept.
                    cboFFP_AvgAC.Text = AccountInformation.userNickNameCollection(cboFFP_AvgAC.Text).ToUpper
                Catch ex As Exception

                End Try
                ' Enter behaves like clicking the display button, so it goes through the same
                ' checks and confirmation.
                btnFFP_AvgDisplay.PerformClick()
                cboFFP_AvgAC.SelectAll()
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "cboFF_AvgAC_KeyPress", ex, "", "", True)
        End Try
    End Sub

    Private Sub cboFFP_AvgAC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFFP_AvgAC.TextChanged
        Try
            ' Runs on every text change, including typed keystrokes, not only on completed
            ' selections.
            changeDisplayAccount(cboFFP_AvgAC.Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboFFP_AvgAC_TextChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnFFP_AvgSearchAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFFP_AvgSearchAC.Click
        Try
            Dim newForm As frmSearchAccount = frmSearchAccount.getInstance

            newForm.Owner = Me
            newForm.TopMost = True
            ' The search form reports back through notifiedFromSearchAccount. The initiator value
            ' tells that callback the search came from the foreign futures positions panel.
            newForm.whenThisFormClose = AddressOf notifiedFromSearchAccount
            newForm.initiator = searchFromForeignFuturesPositions
            newForm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFF_AvgSearchAC_Click", ex, "", "", True)
        End Try
    End Sub

    Private Sub fgFFP_Position_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgFFP_Position.SelChange
    End Sub

    Private Sub fgFFP_Position_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgFFP_Position.ClickEvent
        Dim code As String
        Dim name As String
        Dim requestKey As String
        Dim selectedContract As ContractInformation
        Try
            With fgFFP_Position
                ' Row 0 is the header, so clicks on it are ignored.
                If .Row > 0 Then
                    code = .get_TextMatrix(.Row, 0)
                    name = .get_TextMatrix(.Row, 1)
                    requestKey = ContractInformation.generateFFRequestKey(code, name)
                    ' The contract is shown only when its name is in tradeContractsFF and its
                    ' request key, built from code and name, is in defaultContractsFF. Otherwise
                    ' the bid/ask grid, contract display and code box are all cleared.
                    If isObjectContainedInCollection(tradeContractsFF, name) AndAlso isObjectContainedInCollection(defaultContractsFF, requestKey) Then
                        selectedContract = ContractInformation.getActiveContract(requestKey)

                        ' The code box receives the contract name from column 1, not the code from
                        ' column 0.
                        txtCode.Text = name
                        change5BidAskPriceGrid(requestKey)
                        changeDisplayContract(requestKey)
                    Else
                        change5BidAskPriceGrid("")
                        changeDisplayContract("")

                        txtCode.Text = ""
                    End If
                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFFP_Position_ClickEvent", ex, "", "", True)
        End Try
    End Sub
#End Region


#Region "Foreign Futures Order Small Summary"
    Private Sub tabOrderType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabOrderType.SelectedIndexChanged
        Try
            ' Skipped while the form is initializing, so setup-time index changes cause no icon
            ' changes or refresh.
            If Not isFormInitializing Then
                ' The tab just selected loses its icon. The other tab shows an activity icon (4
                ' for foreign, 3 for local) when its not-done grid holds data rows; Rows > 1 means
                ' more than the header.
                If tabOrderType.SelectedIndex = 0 Then
                    tabOrderType_Local.ImageIndex = -1
                    If fgOrder_NotDoneFF.Rows > 1 Then
                        tabOrderType_Foreign.ImageIndex = 4
                    End If
                Else
                    tabOrderType_Foreign.ImageIndex = -1
                    If fgOrder_NotDone.Rows > 1 Then
                        tabOrderType_Local.ImageIndex = 3 'point to the executing icon
                    End If
                End If
                tabOrderTypeRefresh()
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "tabOrderType_SelectedIndexChanged", ex, "", "", True)
        End Try
    End Sub

    Private Sub btnOrderFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderFF.Click
        Try
            ' Dispatches on the inner tab: 0 is outstanding, 1 is pending. Any other index does
            ' nothing.
            Select Case AxSSTabOrder_NotDoneFF.Tab
                Case 0
                    _btnOrder_OutstandingFF(sender, e)
                Case 1
                    _btnOrder_PendingFF(sender, e)
            End Select
        Catch ex As Exception
            writeErrorLog("frmMain", "btnOrderFF_Click", ex, "", "", True)
        End Try
    End Sub

    Private Sub _btnOrder_OutstandingFF(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim quantity As Integer
            Dim quantityType As Integer
            Dim orderNo As String
            Dim expireKey As String
            Dim accountNo As String
            Dim result, seqNo As Integer
            Dim withdrawForm As frmOrderCancel
            ' The button is disabled to block repeat clicks during the withdrawal and re-enabled
            ' in Finally.
            btnOrderFF.Enabled = False
            ' Any open cancel form is closed before this withdrawal starts.
            If frmOrderCancel.isFormCreated() Then
                withdrawForm = frmOrderCancel.getInstance
                withdrawForm.Close()
            End If
            With fgOrder_NotDoneFF
                ' With no data row selected, the last row is used. For example, Rows = 4 (header
                ' plus 3 orders) and Row = 0 gives Row = 3.
                If .Rows > 1 And .Row = 0 Then
                    .Row = .Rows - 1
                End If
                If .Row > 0 Then
                    ' Quantity comes from column 2 when it is filled (quantityType 1), otherwise
                    ' from column 3 (quantityType 0). A non-numeric cell makes CInt throw, and the
                    ' Catch logs it.
                    If .get_TextMatrix(.Row, 2) <> "" Then
                        quantity = CInt(.get_TextMatrix(.Row, 2))
                        quantityType = 1
                    Else
                        quantity = CInt(.get_TextMatrix(.Row, 3))
                        quantityType = 0
                    End If
                    orderNo = .get_TextMatrix(.Row, 4)
                    accountNo = .get_TextMatrix(.Row, 0)
                    ' The expire key is fixed to "F"; column 4 holds the order number and column 8
                    ' the sequence number.
                    expireKey = "F"
                    seqNo = CInt(.get_TextMatrix(.Row, 8))
                    result = withdrawOrder(orderNo, expireKey, seqNo, quantity)
                    ' A result of zero or less shows failure message 47. Any positive result marks
                    ' the order, found by its column 8 sequence number, as just cancelled.
                    If result <= 0 Then
                        MessageBox.Show(langString(47), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        Order.setJustEnteredOrderAsCancel(CLng(.get_TextMatrix(.Row, 8)))
                    End If
                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "btnOrder_OutstandingFF", ex, "", "", True)
        Finally
            btnOrderFF.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same withdrawal steps as the outstanding tab, this time for the pending tab of the
    ''' same grid.
    ''' </summary>
    Private Sub _btnOrder_PendingFF(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim quantity As Integer
            Dim quantityType As Integer
            Dim orderNo As String
            Dim expireKey As String
            Dim accountNo As String
            Dim result, seqNo As Integer
            Dim withdrawForm As frmOrderCancel
            btnOrderFF.Enabled = False
            If frmOrderCancel.isFormCreated() Then
                withdrawForm = frmOrderCancel.getInstance
                withdrawForm.Close()
            End If
            With fgOrder_NotDoneFF
                If .Rows > 1 And .Row = 0 Then
                    .Row = .Rows - 1
                End If
                If .Row > 0 Then
                    If .get_TextMatrix(.Row, 2) <> "" Then
                        quantity = CInt(.get_TextMatrix(.Row, 2))
                        quantityType = 1
                    Else
                        quantity = CInt(.get_TextMatrix(.Row, 3))
                        quantityType = 0
                    End If
                    orderNo = .get_TextMatrix(.Row, 4)
                    accountNo = .get_TextMatrix(.Row, 0)
                    expireKey = "F"
                    seqNo = CInt(.get_TextMatrix(.Row, 8))
                    result = withdrawOrder(orderNo, expireKey, seqNo, quantity)
                    If result <= 0 Then
                        MessageBox.Show(langString(47), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        Order.setJustEnteredOrderAsCancel(CLng(.get_TextMatrix(.Row, 8)))

                    End If
                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "_btnOrder_PendingFF", ex, "", "", True)
        Finally
            btnOrderFF.Enabled = True
        End Try

    End Sub

    Private Sub txtOrder_ACFF_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrder_ACFF.TextChanged
    End Sub

    Private Sub txtOrder_ACFF_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrder_ACFF.DoubleClick
        Try
            ' Double-clicking the account filter box hides it and its checkbox and shows the order
            ' count label; double-clicking the label reverses this.
            If txtOrder_ACFF.Visible = True Then
                txtOrder_ACFF.Visible = False
                chkOrder_ACFF.Visible = False
                lblOrder_CountFF.Visible = True
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "txtOrder_ACFF_DoubleClick", ex, "", "", True)
        End Try
    End Sub

    Private Sub chkOrder_ACFF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrder_ACFF.CheckedChanged
        ' Each filter checkbox below triggers a refresh with all three flags set.
        fgOrderRefreshMainFF(True, True, True)
    End Sub

    Private Sub chkOrder_MyOrderOnlyFF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrder_MyOrderOnlyFF.CheckedChanged
        fgOrderRefreshMainFF(True, True, True)
    End Sub

    Private Sub chkOrder_DoneOnlyFF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrder_DoneOnlyFF.CheckedChanged
        fgOrderRefreshMainFF(True, True, True)
    End Sub

    Private Sub lblOrder_CountFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOrder_CountFF.Click

    End Sub

    Private Sub txtOrder_ACFF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrder_ACFF.GotFocus
        ' Selecting all on focus means the next typed key replaces the previous account text.
        txtOrder_ACFF.SelectAll()
    End Sub

    Private Sub txtOrder_ACFF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOrder_ACFF.KeyPress
        Dim targetAccount As AccountInformation
        Try
            ' Only letters, digits, Enter and Backspace get through; every other key is swallowed.
            If Not Char.IsLetterOrDigit(e.KeyChar) And Not isEnter(e.KeyChar) And Not isBackspace(e.KeyChar) Then
                e.Handled = True
            Else
                If isEnter(e.KeyChar) Then
                    Try
                        ' On Enter, a nickname is mapped to an account and the box gets that
                        ' account's foreign futures code. Lookup errors are swallowed, so the
                        ' typed text is kept and the refresh still runs.
                        Dim search As String = AccountInformation.userNickNameCollection(txtOrder_ACFF.Text).ToUpper
                        targetAccount = AccountInformation.getAccount(search)
                        If Not IsNothing(targetAccount) Then
                            txtOrder_ACFF.Text = targetAccount.accountCodeFF
                        End If
                    Catch ex As Exception

                    End Try
                    txtOrder_ACFF.SelectAll()
                    ' This refresh passes only the third flag as True, unlike the checkbox
                    ' handlers, which pass all three.
                    fgOrderRefreshMainFF(False, False, True)
                Else
                    ' Lowercase keys are swallowed and replaced by the uppercase letter at the
                    ' caret, so the box only ever holds uppercase.
                    If Char.IsLower(e.KeyChar) Then
                        e.Handled = True
                        txtOrder_ACFF.SelectedText = Char.ToUpper(e.KeyChar)
                    End If
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "txtOrder_ACFF_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub lblOrder_CountFF_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOrder_CountFF.DoubleClick
        Try
            If txtOrder_ACFF.Visible = False Then
                txtOrder_ACFF.Visible = True
                chkOrder_ACFF.Visible = True
                lblOrder_CountFF.Visible = False
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "lblOrder_CountFF_DoubleClick", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnOrder_PrintFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrder_PrintFF.Click
        Try
            Dim newForm As frmPrint = frmPrint.getInstance
            newForm.Owner = Me
            newForm.whenThisFormClose = AddressOf notifiedFromPrint
            ' The print form gets the foreign futures initiator so it knows which order list to
            ' print, and reports back through notifiedFromPrint.
            newForm.printInitiator = printFromForeignFutures
            newForm.TopMost = True
            newForm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnOrder_PrintFF_Click", ex, "", "", False)
        End Try

    End Sub
    Private Sub AxSSTabOrder_NotDoneFF_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSSTabOrder_NotDoneFF.Enter
    End Sub

    Private Sub AxSSTabOrder_NotDoneFF_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxSSTabOrder_NotDoneFF.DblClick
    End Sub

    Private Sub AxSSTabOrder_NotDoneFF_ClickEvent(ByVal sender As System.Object, ByVal e As AxTabDlg.DSSTabCtlEvents_ClickEvent) Handles AxSSTabOrder_NotDoneFF.ClickEvent
        Try
            ' Acts only when the tab really changed. Tab 0 refreshes with the first flag set and
            ' hides the outstanding notice; tab 1 refreshes with the second flag set and hides the
            ' pending notice.
            If e.previousTab <> AxSSTabOrder_NotDoneFF.Tab Then
                If AxSSTabOrder_NotDoneFF.Tab = 0 Then
                    fgOrderRefreshMainFF(True, False, False)
                    btnOrderFF.Text = langString(415)
                    panelOrder_NotifyOutstandingFF.Visible = False
                ElseIf AxSSTabOrder_NotDoneFF.Tab = 1 Then
                    fgOrderRefreshMainFF(False, True, False)
                    btnOrderFF.Text = langString(415)
                    panelOrder_NotifyPendingFF.Visible = False
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "AxSSTabOrder_NotDoneFF_ClickEvent", ex, "", "", False)
        End Try

    End Sub

    Private Sub fgOrder_NotDoneFF_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgOrder_NotDoneFF.SelChange
    End Sub


    Private Sub fgOrder_NotDoneFF_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgOrder_NotDoneFF.DblClick
        Try
            ' Double-clicks on the not-done grid are routed by the inner tab, the same way as
            ' btnOrderFF_Click.
            Select Case AxSSTabOrder_NotDoneFF.Tab
                Case 0
                    _fgOrder_NotDoneFF_DblClick_Outstanding(sender, e)
                Case 1
                    _fgOrder_NotDoneFF_DblClick_Pending(sender, e)
            End Select
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrder_NotDoneFF_DblClick", ex, "", "", False)
        End Try
    End Sub

    Private Sub _fgOrder_NotDoneFF_DblClick_Outstanding(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            With fgOrder_NotDoneFF

                ' AndAlso keeps the header row from being parsed. The order is looked up under "F"
                ' and 2 by its column 8 sequence number before being fetched.
                If .Row > 0 AndAlso Order.isOrderExist("F", 2, CInt(.get_TextMatrix(.Row, 8))) Then
                    Dim findOrder As Order = Order.getOrderFromCollections("F", .get_TextMatrix(.Row, 8), 2)
                    If Not IsNothing(findOrder) Then
                        Dim withdrawForm As frmOrderCancel = frmOrderCancel.getInstance
                        ' The cancel form is set up for the found order and reports its closing
                        ' through notifiedFromOrderCancel.
                        withdrawForm.initForm(findOrder, False)
                        withdrawForm.whenThisFormClose = AddressOf notifiedFromOrderCancel
                        withdrawForm.Focus()
                        withdrawForm.Show()
                    End If

                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "_fgOrder_NotDoneFF_DblClick_Outstanding", ex, "", "", True)
        End Try
    End Sub

#End Region


#End Region
End Class
