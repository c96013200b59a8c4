Option Strict Off
Option Explicit On

' Handlers of the "Data, P/L", Settings, 20 Price Depth and Option tabs.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' True while fgMarketData shows a user-defined page (the page combo then switches pages).
    Private marketDataUserMode As Boolean = False

#Region "Market data and average price"
    ''' <summary>
    ''' The four user-defined controls are disabled while the grid reloads. The Finally block turns
    ''' them back on, even when the reload throws. The value -1 is passed where
    ''' btnMarketData_ShowUser_Click passes a page index.
    ''' </summary>
    Private Sub btnMarketData_ShowDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketData_ShowDefault.Click
        Try
            changeMarketData_UserDefinedComponentsState(False, False, False, False)
            ' The flag is cleared before the reload, so later changes in cboMarketData_Pages no
            ' longer reload the grid while the default list is shown.
            marketDataUserMode = False
            changeMarketDataContracts(-1)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnMarketData_ShowDefault_Click", ex, "", "", False)
        Finally
            changeMarketData_UserDefinedComponentsState(True, True, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnMarketData_ShowDefault_Click, except that it enters user mode and loads the page
    ''' picked in cboMarketData_Pages.
    ''' </summary>
    Private Sub btnMarketData_ShowUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketData_ShowUser.Click
        Try
            changeMarketData_UserDefinedComponentsState(False, False, False, False)
            ' With the flag set, cboMarketData_Pages_SelectedIndexChanged switches the grid
            ' whenever another page is chosen.
            marketDataUserMode = True
            ' When no page is selected, SelectedIndex is -1, which is the same argument the
            ' default button passes.
            changeMarketDataContracts(cboMarketData_Pages.SelectedIndex)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnMarketData_ShowUser_Click", ex, "", "", False)
        Finally
            changeMarketData_UserDefinedComponentsState(True, True, True, True)
        End Try
    End Sub

    Private Sub cboMarketData_Pages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarketData_Pages.SelectedIndexChanged
        Try
            ' Page changes are ignored while the form is still initializing and while the default
            ' list is shown. They take effect only in user mode.
            If isFormInitializing OrElse Not marketDataUserMode Then Exit Sub
            changeMarketDataContracts(cboMarketData_Pages.SelectedIndex)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboMarketData_Pages_SelectedIndexChanged", ex, "", "", False)
        End Try
    End Sub

    ' The page's codes, comma-separated, edited in an InputBox; the list is saved and shown.
    Private Sub btnMarketData_SetUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketData_SetUser.Click
        Try
            Dim page As Integer = cboMarketData_Pages.SelectedIndex
            ' With no page selected (-1) the handler ends before showing the input box.
            If page < 0 Then Exit Sub
            Dim codes As New List(Of String)
            ' The page's current codes are copied so they can be joined as the box's default text.
            ' For example, codes A and B are shown as "A,B".
            For Each c As String In userDefinedContracts(page) : codes.Add(c) : Next
            Dim text As String = InputBox(btnMarketData_SetUser.Text & " " & cboMarketData_Pages.Text, title, String.Join(",", codes.ToArray))
            ' InputBox returns an empty string on Cancel. So Cancel, or an entry of only spaces,
            ' leaves the page as it was. A page therefore can't be emptied through this box.
            If text.Trim = "" Then Exit Sub
            ' The page's collection is replaced, not merged: only the codes typed in this time are
            ' kept.
            userDefinedContracts(page) = New Collection
            For Each c As String In text.Split(","c)
                ' Each piece is trimmed and upper-cased. Empty pieces and repeats are skipped, and
                ' the code also serves as its own key. For example, " ab, AB ,,cd" gives AB and
                ' CD.
                c = UCase(c.Trim)
                If c <> "" AndAlso Not isObjectContainedInCollection(userDefinedContracts(page), c) Then userDefinedContracts(page).Add(c, c)
            Next
            ' The page is saved before it is shown. Calling the Show User handler directly also
            ' switches the grid into user mode.
            saveUserDefinedContracts(page)
            btnMarketData_ShowUser_Click(sender, e)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnMarketData_SetUser_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnMarketData_AvgDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketData_AvgDisplay.Click
        Try
            ' The combo stays disabled while the account is checked. The Finally block re-enables
            ' it, and that also runs on the early Exit Sub below.
            cboMarketData_AvgAC.Enabled = False
            If Len(cboMarketData_AvgAC.Text) = 0 Then
                MessageBox.Show(langString(13), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboMarketData_AvgAC.Focus()
                cboMarketData_AvgAC.SelectAll()
                Exit Sub
            End If
            Dim acc As AccountInformation = AccountInformation.getAccount(1, cboMarketData_AvgAC.Text)
            ' A missing account and an account that fails isAccountValid both get the same
            ' message, langString(14).
            If IsNothing(acc) OrElse Not AccountInformation.isAccountValid(acc.accountCode) Then
                MessageBox.Show(langString(14), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf isSupervisor OrElse MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The account is made current first. Only then are the average prices loaded and
                ' both grids refreshed.
                AccountInformation.currentAccountString = acc.accountCode
                loadAveragePrice()
                fgMarketData_AvgRefresh(True)
                fgMarketData_PLEquityRefresh()
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "btnMarketData_AvgDisplay_Click", ex, "", "", True)
        Finally
            cboMarketData_AvgAC.Enabled = True
        End Try
    End Sub

    Private Sub btnMarketData_AvgSearchAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketData_AvgSearchAC.Click
        Try
            ' The search form comes from getInstance. Its close callback,
            ' notifiedFromSearchAccount, is shared with btnSettings_SearchAccount_Click. The
            ' initiator value is what tells the two callers apart.
            Dim newForm As frmSearchAccount = frmSearchAccount.getInstance
            newForm.Owner = Me
            ' TopMost keeps the search window above the main form while it is open.
            newForm.TopMost = True
            newForm.whenThisFormClose = AddressOf notifiedFromSearchAccount
            newForm.initiator = searchFromMarketDataAvg
            newForm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnMarketData_AvgSearchAC_Click", ex, "", "", True)
        End Try
    End Sub

    Private Sub btnMarketData_PLShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketData_PLShow.Click
        Try
            ' The button caption shows langString(43) while the P/L grid is hidden and
            ' langString(42) while it is shown.
            If fgMarketData_PLEquity.Visible Then
                btnMarketData_PLShow.Text = langString(43)
                fgMarketData_PLEquity.Visible = False
            Else
                btnMarketData_PLShow.Text = langString(42)
                fgMarketData_PLEquity.Visible = True
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "btnMarketData_PLShow_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboMarketData_AvgAC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMarketData_AvgAC.KeyPress
        Try
            advancedUpdateComboBox(cboMarketData_AvgAC, e, 11)
            ' On Enter, the typed text is looked up as a nickname in userNickNameCollection. That
            ' collection maps a nickname to its account code (see btnSettings_SetAccount_Click).
            If isEnter(e.KeyChar) Then
                Try
                    ' If the text is not a nickname, the Collection lookup throws. The empty Catch
                    ' then keeps the text as typed.
                    cboMarketData_AvgAC.Text = AccountInformation.userNickNameCollection(cboMarketData_AvgAC.Text).ToUpper
                Catch ex As Exception
                End Try
                ' PerformClick runs the same validation and loading as clicking the Display
                ' button.
                btnMarketData_AvgDisplay.PerformClick()
                cboMarketData_AvgAC.SelectAll()
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "cboMarketData_AvgAC_KeyPress", ex, "", "", True)
        End Try
    End Sub

    Private Sub cboMarketData_AvgAC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarketData_AvgAC.TextChanged
        Try
            changeDisplayAccount(cboMarketData_AvgAC.Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboMarketData_AvgAC_TextChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboMarketData_AvgAC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarketData_AvgAC.SelectedIndexChanged
        Try
            Application.DoEvents()
            ' This handler passes SelectedItem, while the TextChanged handler passes Text.
            ' DoEvents lets pending window messages run first.
            changeDisplayAccount(cboMarketData_AvgAC.SelectedItem)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboMarketData_AvgAC_SelectedIndexChanged", ex, "", "", True)
        End Try
    End Sub

    ' The P/L-or-delta column and the day-trade box only change what the grid renders.
    Private Sub cboMarketData_AvgDelta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarketData_AvgDelta.SelectedIndexChanged, chkMarketData_AvgDayTrade.CheckedChanged
        Try
            ' Events raised while the form is initializing are ignored. The refresh passes False,
            ' whereas btnMarketData_AvgDisplay_Click passes True.
            If isFormInitializing Then Exit Sub
            fgMarketData_AvgRefresh(False)
        Catch ex As Exception
            ' The name of the sender is logged, so the log shows which of the two controls raised
            ' the event.
            writeErrorLog("frmMain", "cboMarketData_AvgDelta_SelectedIndexChanged", ex, CType(sender, Control).Name, "", False)
        End Try
    End Sub

    Private Sub fgMarketData_Avg_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgMarketData_Avg.ClickEvent
        Try
            With fgMarketData_Avg
                ' Row 0 is the header. Column 0 of a data row holds the contract code.
                If .Row > 0 Then
                    Dim code As String = .get_TextMatrix(.Row, 0)
                    ' Only codes that getTradeContract resolves update the code box, the 5 bid/ask
                    ' grid and the displayed contract. Other clicks do nothing.
                    If Not IsNothing(ContractInformation.getTradeContract(code)) Then
                        txtCode.Text = code
                        change5BidAskPriceGrid(code)
                        changeDisplayContract(code)
                    End If
                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fgMarketData_Avg_ClickEvent", ex, "", "", True)
        End Try
    End Sub

    Private Sub fgMarketData_Avg_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgMarketData_Avg.SelChange
    End Sub
#End Region

#Region "Settings"
    Private Sub chkSettings_Prompt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSettings_Prompt.CheckedChanged
        ' The price box can be edited only while its checkbox is checked.
        txtSettings_PromptPrice.ReadOnly = Not chkSettings_Prompt.Checked
    End Sub

    Private Sub chkSettings_MarkUp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSettings_MarkUp.CheckedChanged
        ' The markup box follows chkSettings_MarkUp in the same way.
        txtSettings_Markup.ReadOnly = Not chkSettings_MarkUp.Checked
    End Sub

    Private Sub txtSettings_DefaultQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSettings_DefaultQuantity.KeyPress
        Try
            ' This box is not tied to a checkbox, so it has no read-only check. It passes 21 where
            ' the other two boxes pass 22, just as the mouse-wheel handler does.
            advancedUpdateTextBoxwWithPlusMinus(txtSettings_DefaultQuantity, e, 1, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtSettings_DefaultQuantity_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtSettings_Markup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSettings_Markup.KeyPress
        Try
            ' Setting e.Handled discards the key, so typing has no effect while the box is
            ' read-only.
            If txtSettings_Markup.ReadOnly Then e.Handled = True : Exit Sub
            advancedUpdateTextBoxwWithPlusMinus(txtSettings_Markup, e, 1, 22, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtSettings_Markup_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtSettings_PromptPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSettings_PromptPrice.KeyPress
        Try
            If txtSettings_PromptPrice.ReadOnly Then e.Handled = True : Exit Sub
            advancedUpdateTextBoxwWithPlusMinus(txtSettings_PromptPrice, e, 1, 22, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtSettings_PromptPrice_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtSettings_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSettings_DefaultQuantity.TextChanged, txtSettings_Markup.TextChanged, txtSettings_PromptPrice.TextChanged
    End Sub

    Private Sub txtSettings_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSettings_DefaultQuantity.MouseWheel, txtSettings_Markup.MouseWheel, txtSettings_PromptPrice.MouseWheel
        Try
            Dim txt As TextBox = DirectCast(sender, TextBox)
            ' The wheel changes a value only when the mouse-wheel setting is on and the box is
            ' editable. The default-quantity box passes 21 and the other two pass 22, matching
            ' their KeyPress handlers.
            If enabledMouseWheel AndAlso Not txt.ReadOnly Then updateTextBoxByWheel(txt, e, If(txt Is txtSettings_DefaultQuantity, 21, 22), 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtSettings_MouseWheel", ex, "", "", False)
        End Try
    End Sub

    ' Validates and saves the order settings; the enter-order panel follows the markup.
    Private Sub btnSettings_Set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings_Set.Click
        Try
            Dim qty, markup, prompt As Double
            ' The quantity must parse and be a whole number. For example, "2.5" gives Int = 2,
            ' which differs from 2.5, so it is rejected. Text such as "abc" fails TryParse. The
            ' checks run in order: whole number, then the maximum, then the minimum. So "0" passes
            ' the first two checks and fails the third.
            If Not Double.TryParse(txtSettings_DefaultQuantity.Text, qty) OrElse qty <> Int(qty) Then
                MessageBox.Show(langString(10), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : txtSettings_DefaultQuantity.Focus() : Exit Sub
            ElseIf qty > defaultQuantityMaximum Then
                MessageBox.Show(langString(11) & CStr(defaultQuantityMaximum), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : txtSettings_DefaultQuantity.Focus() : Exit Sub
            ElseIf qty < 1 Then
                MessageBox.Show(langString(12), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : txtSettings_DefaultQuantity.Focus() : Exit Sub
            End If
            ' The markup is checked only when its box is ticked, and must lie from 0 to 100
            ' inclusive. When the box is unticked, markup stays 0 and is never stored.
            If chkSettings_MarkUp.Checked AndAlso Not (Double.TryParse(txtSettings_Markup.Text, markup) AndAlso markup >= 0 AndAlso markup <= 100) Then
                MessageBox.Show(langString(950), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : txtSettings_Markup.Focus() : Exit Sub
            End If
            ' The prompt price must be strictly greater than 0. A value of 0 is rejected here,
            ' although 0 is allowed for the stock prompt below.
            If chkSettings_Prompt.Checked AndAlso Not (Double.TryParse(txtSettings_PromptPrice.Text, prompt) AndAlso prompt > 0) Then
                MessageBox.Show(langString(951), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : txtSettings_PromptPrice.Focus() : Exit Sub
            End If
            ' promptStock starts as the stored value. It must lie from 0 to 5 inclusive when its
            ' box is ticked.
            Dim promptStock As Double = orderDeviationWarning_Stock
            If chkSettings_Prompt_Stock.Checked AndAlso Not (Double.TryParse(txtSettings_PromptPrice_Stock.Text, promptStock) AndAlso promptStock >= 0 AndAlso promptStock <= 5) Then
                MessageBox.Show(langString(951), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : txtSettings_PromptPrice_Stock.Focus() : Exit Sub
            End If
            ' Every check above exits before this point. So a rejected entry leaves all settings
            ' unchanged, and nothing is half-saved.
            orderDefaultQuantity = CInt(qty)
            orderIsMarkUp = chkSettings_MarkUp.Checked
            ' Each number is stored only when its box is ticked. Unticking a box keeps the
            ' previously stored number for when it is ticked again.
            If orderIsMarkUp Then orderMarkup = markup
            orderRequireDoneNotification = chkSettings_Popup.Checked
            orderRequireSound = chkSettings_Sound.Checked
            orderRequireCheckDeviation = chkSettings_Prompt.Checked
            If orderRequireCheckDeviation Then orderDeviationWarning = prompt
            orderRequireCheckDeviation_Stock = chkSettings_Prompt_Stock.Checked
            If orderRequireCheckDeviation_Stock Then orderDeviationWarning_Stock = promptStock
            ' These checkboxes name what to skip, so the stored flags are their negation.
            orderRequireCheckDuplicate = Not chkSettings_SkipDuplicate.Checked
            orderRequireConfirmation = Not chkSettings_SkipConfirmation.Checked
            showTendencyBars = chkSettings_ShowRatioBar.Checked
            enabledMouseWheel = chkSettings_EnableMouseWheel.Checked
            recordTicks = chkSettings_RecordTicks.Checked
            mouseClickDisplayOutstandingPrice = chkSettings_Update5BidAskClickOutstand.Checked
            mouseClickDisplayDonePrice = chkSettings_Update5BidAskClickDone.Checked
            adjustMHIPL = chkSettings_AdjustMHI.Checked
            realTimePositions = chkSettings_RealTimePositions.Checked
            saveUserSettings()
            chkEnterOrder_Markup.Checked = orderIsMarkUp
            ' The "#0" format rounds to a whole number, so 12.6 shows as "13". When markup is off,
            ' the label shows "0".
            lblEnterOrder_MarkupDetails.Text = If(orderIsMarkUp, Format(orderMarkup, "#0"), "0")
            txtEnterOrder_Quantity.Text = CStr(orderDefaultQuantity)
            changePowerBars(False)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnSettings_Set_Click", ex, "", "", True)
        End Try
    End Sub

    ' Rows 1..100 of fgSettings_AC: nickname, account, telephone.
    Private Sub btnSettings_SetAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings_SetAccount.Click
        Try
            Dim unknown As New List(Of String)
            ' Both collections are rebuilt from the grid. Any account or nickname not in the grid
            ' is dropped.
            AccountInformation.userSetCollection = New Collection
            AccountInformation.userNickNameCollection = New Collection
            ' The loop reads data rows only, capped at userSetAccountsMaximum. For example, a grid
            ' with Rows = 6 reads rows 1 to 5, provided the maximum is at least 5.
            For r As Integer = 1 To Math.Min(fgSettings_AC.Rows - 1, AccountInformation.userSetAccountsMaximum)
                Dim code As String = UCase(Trim(fgSettings_AC.get_TextMatrix(r, 1)))
                ' Codes are upper-cased before comparison, so "ab" and "AB" count as one code.
                ' Blank codes are skipped, and for a repeated code only the first row is kept.
                If code = "" OrElse isObjectContainedInCollection(AccountInformation.userSetCollection, code) Then Continue For
                Dim ac As New AccountInformation
                ac.nickName = Trim(fgSettings_AC.get_TextMatrix(r, 0))
                ac.accountCode = code
                ac.telephone = Trim(fgSettings_AC.get_TextMatrix(r, 2))
                AccountInformation.userSetCollection.Add(ac, code)
                ' The nickname is the key and the account code is the item, which is the mapping
                ' the Enter key in cboMarketData_AvgAC relies on. A nickname used twice stays with
                ' its first account.
                If ac.nickName <> "" AndAlso Not isObjectContainedInCollection(AccountInformation.userNickNameCollection, ac.nickName) Then AccountInformation.userNickNameCollection.Add(code, ac.nickName)
                ' Codes for which isAccountExist fails are still kept and saved. They are only
                ' listed in the warning at the end.
                If Not AccountInformation.isAccountExist(code) Then unknown.Add(code)
            Next
            saveUserSetAccounts()
            ' All seven account combos are cleared, then refilled in collection order through
            ' addAccountToComponents.
            For Each cbo As ComboBox In {cboEnterOrder_AC, cboMarketData_AvgAC, cboALSO_ALAC, cboALSO_SOAC, cboStopLimit_BasicOrderAC, cboStopLimit_AdvancedOrderAC, cboFFP_AvgAC}
                cbo.Items.Clear()
            Next
            ' A VB Collection is indexed from 1, so the loop runs from 1 to Count.
            For i As Integer = 1 To AccountInformation.userSetCollection.Count
                addAccountToComponents(CStr(AccountInformation.userSetCollection.Item(i).accountCode))
            Next
            ' A single message lists every unknown code, shown after the accounts have been saved.
            If unknown.Count > 0 Then MessageBox.Show(langString(14) & " " & String.Join(", ", unknown.ToArray), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnSettings_SetAccount_Click", ex, "", "", True)
        End Try
    End Sub

    ' The A/C list is edited a cell at a time: double-click a cell and type its text.
    Private Sub fgSettings_AC_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSettings_AC.DblClick
        Try
            With fgSettings_AC
                ' Row 0 holds the column titles, which also serve as the InputBox prompt below, so
                ' double-clicks on row 0 are ignored.
                If .Row < 1 Then Exit Sub
                ' The row is recorded in the same field that btnSettings_SearchAccount_Click sets.
                fgSettings_ACLastSeletedRowIndex = .Row
                Dim text As String = InputBox(.get_TextMatrix(0, .Col), title, .get_TextMatrix(.Row, .Col))
                ' An empty result, which Cancel also returns, leaves the cell unchanged. So a cell
                ' can't be cleared this way. Other text is trimmed before it is stored.
                If text <> "" Then .set_TextMatrix(.Row, .Col, text.Trim)
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fgSettings_AC_DblClick", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnSettings_SearchAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings_SearchAccount.Click
        Try
            ' Math.Max keeps the header out of reach. For example, a current row of 0 is recorded
            ' as row 1.
            fgSettings_ACLastSeletedRowIndex = Math.Max(1, fgSettings_AC.Row)
            Dim newForm As frmSearchAccount = frmSearchAccount.getInstance
            newForm.Owner = Me
            newForm.TopMost = True
            newForm.whenThisFormClose = AddressOf notifiedFromSearchAccount
            newForm.initiator = searchFromUserSettings
            newForm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnSettings_SearchAccount_Click", ex, "", "", True)
        End Try
    End Sub

    ' Month letters: futures, call options, put options.
    Private Sub btnSettings_MonthCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings_MonthCode.Click
        Try
            Dim s As String = langString(952) & vbCrLf
            ' Indexes 0 to 11 give one line per month. The second argument, 0 or 1, picks the call
            ' or the put letter, as it does in btnOpt_Show_Click.
            For i As Integer = 0 To 11
                s &= vbCrLf & monthString(i) & "      " & ContractInformation.getFuturesMonthCodeFromIndex(i) & "      " & ContractInformation.getOptionMonthCodeFromIndex(i, 0) & "      " & ContractInformation.getOptionMonthCodeFromIndex(i, 1)
            Next
            MessageBox.Show(s, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnSettings_MonthCode_Click", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "20 price depth"
    Private Sub cbo20PriceDepth_Contract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo20PriceDepth_Contract.SelectedIndexChanged
        ' Choosing a contract and pressing Connect both run the same routine.
        show20PriceDepthContract()
    End Sub

    Private Sub btn20PriceDepth_Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn20PriceDepth_Connect.Click
        show20PriceDepthContract()
    End Sub

    Private Sub show20PriceDepthContract()
        Try
            ' The selected contract is added to the monitor, then the label and power bars are
            ' reset.
            addMonitor20PriceDepthContract(CStr(cbo20PriceDepth_Contract.SelectedItem))
            lbl20PriceDepth_Contract.Text = generateFullContractDetailsFromContractCode(CStr(cbo20PriceDepth_Contract.SelectedItem))
            change20PriceDepthPowerBars(True)
            fg20PriceDepth.Redraw = VSFlex7N.RedrawSettings.flexRDNone
            ' With Rows = 1 only the header remains, so no levels from the previous contract are
            ' left on screen. Painting is suspended around the change.
            fg20PriceDepth.Rows = 1
            fg20PriceDepth.Redraw = VSFlex7N.RedrawSettings.flexRDDirect
        Catch ex As Exception
            writeErrorLog("frmMain", "show20PriceDepthContract", ex, "", "", False)
        End Try
    End Sub

    Private Sub btn20PriceDepth_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn20PriceDepth_Remove.Click
        Try
            ' The monitor is removed only when a current contract exists. The bars, grid and label
            ' are reset either way.
            If Not IsNothing(ContractInformation20PriceDepth.current20PriceDepthContract) Then delMonitor20PriceDepthContract(ContractInformation20PriceDepth.current20PriceDepthContract.contractName)
            change20PriceDepthPowerBars(True)
            fg20PriceDepth.Rows = 1
            lbl20PriceDepth_Contract.Text = "..."
        Catch ex As Exception
            writeErrorLog("frmMain", "btn20PriceDepth_Remove_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub fg20PriceDepth_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg20PriceDepth.ClickEvent
        Try
            With fg20PriceDepth
                ' Rows 0 and 1 are ignored. A click on column 2 or lower takes the price from
                ' column 2, and any other column takes it from column 3. For example, clicking
                ' column 1 reads column 2, and clicking column 5 reads column 3.
                If Not (.Row <= 1) Then
                    txtEnterOrder_ID.Text = CStr(cbo20PriceDepth_Contract.SelectedItem)
                    txtEnterOrder_Price.Text = .get_TextMatrix(.Row, If(.Col <= 2, 2, 3))
                    ' The quantity is reset to the default on each click before the three values
                    ' are passed to the pop-up.
                    txtEnterOrder_Quantity.Text = CStr(orderDefaultQuantity)
                    PassValueToPopUp_EnterOrder(txtEnterOrder_ID.Text, txtEnterOrder_Price.Text, txtEnterOrder_Quantity.Text)
                End If
            End With
        Catch ex As Exception
            writeErrorLog("frmMain", "fg20PriceDepth_ClickEvent", ex, "", "", False)
        End Try
    End Sub

    Private Sub fg20PriceDepth_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fg20PriceDepth.SelChange
    End Sub
#End Region

#Region "Option"
    ' Volatility of the theoretical prices; Calculate replaces it with the options' implied one.
    Private optVolatility As Double = 0.2

    ' Builds 21 strikes around the chosen month's futures price: call and put codes (cols 13/14),
    ' strike (col 6) and theoretical prices (cols 0/12), and subscribes them.
    Private Sub btnOpt_Show_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpt_Show.Click
        Try
            ' Both a contract and a month must be chosen. Otherwise nothing is cleared or
            ' disabled.
            If cboOpt_Cont.SelectedIndex < 0 OrElse cboOpt_MonthYear.SelectedIndex < 0 Then Exit Sub
            ' The previous grid is cleared first. This releases its contracts and empties the two
            ' option collections that are filled below.
            btnOpt_Clear_Click(sender, e)
            ' The controls stay disabled until the one-shot timer, started in Finally, re-enables
            ' them. That also happens after the early exit at the price check.
            setOptComponentsEnabled(False)
            Dim root As String = CStr(cboOpt_Cont.SelectedItem)
            ' The combo index is shifted by one for futuresMonth. The first character of fm is
            ' used as the month code and the last as the year character.
            Dim fm As String = CStr(ContractInformation.futuresMonth(cboOpt_MonthYear.SelectedIndex + 1))
            Dim underlying As String = root & fm
            addMonitorContract(underlying)
            fgOpt_Price.set_TextMatrix(1, 0, underlying)
            Dim u As ContractInformation = ContractInformation.getActiveContract(underlying)
            ' The last price is used when it is positive. Otherwise the previous close is used.
            If Not IsNothing(u) Then fgOpt_PriceGridUnderlyingPrice = If(u.contractLast > 0, u.contractLast, u.contractPrevClose)
            ' With no usable price the grid stays empty. A price of 0 or less stops the build
            ' here.
            If fgOpt_PriceGridUnderlyingPrice <= 0 Then MessageBox.Show(langString(7), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
            Dim m As Integer = ContractInformation.getFuturesMonthIndexFromCode(Strings.Left(fm, 1))
            ' Strikes step by 200 when the price is 10,000 or more, and by 100 below that.
            Dim stp As Integer = If(fgOpt_PriceGridUnderlyingPrice >= 10000, 200, 100)
            ' The centre is the price rounded to the nearest step. For example, 21,340 / 200 =
            ' 106.7, which rounds to 107, giving 21,400. Math.Round rounds halves to even, so
            ' 21,300 / 200 = 106.5 gives 106, which is 21,200.
            Dim centre As Integer = CInt(Math.Round(fgOpt_PriceGridUnderlyingPrice / stp)) * stp
            fgOpt_PriceGrid.Rows = 23
            ' Rows 2 to 22 give 21 strikes. Row 12 is the centre. With a centre of 21,400 and a
            ' step of 200, row 2 is 19,400 and row 22 is 23,400.
            For r As Integer = 2 To 22
                Dim strike As String = CStr(centre + (r - 12) * stp)
                ' Each option code is the root, then the strike, then the month letter (0 for
                ' call, 1 for put), then the year character from fm.
                Dim c As String = root & strike & ContractInformation.getOptionMonthCodeFromIndex(m, 0) & Strings.Right(fm, 1)
                Dim p As String = root & strike & ContractInformation.getOptionMonthCodeFromIndex(m, 1) & Strings.Right(fm, 1)
                fgOpt_PriceGrid.set_TextMatrix(r, 6, strike)
                fgOpt_PriceGrid.set_TextMatrix(r, 13, c)
                fgOpt_PriceGrid.set_TextMatrix(r, 14, p)
                ' Each code is also its own key. The clear at the top empties both collections
                ' before they are refilled.
                fgOpt_PriceGridCurrentCallOptionColl.Add(c, c)
                fgOpt_PriceGridCurrentPutOptionColl.Add(p, p)
                addMonitorContract(c)
                addMonitorContract(p)
            Next
            ' The flag is set before the refresh. setOptComponentsEnabled uses it to enable the
            ' Calculate button.
            fgOpt_PriceGridIsInit = True
            optTheoRefresh()
            fgOpt_PriceRefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnOpt_Show_Click", ex, "", "", False)
        Finally
            ' The timer is started on every path, including the exits and exceptions above, so the
            ' controls are always re-enabled.
            timerOpt_ChangeComponents.Start()
        End Try
    End Sub

    ' Implied volatility: the mean over the options with a last price; the grid is re-priced with it.
    Private Sub btnOpt_Calculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpt_Calculate.Click
        Try
            setOptComponentsEnabled(False)
            Dim sum As Double, n As Integer
            For r As Integer = 2 To fgOpt_PriceGrid.Rows - 1
                ' Column 13 holds the call code and column 14 the put code.
                For Each col As Integer In {13, 14}
                    Dim o As ContractInformation = ContractInformation.getActiveContract(fgOpt_PriceGrid.get_TextMatrix(r, col))
                    ' Options with no contract data, or with no positive last price, are left out
                    ' of the average.
                    If IsNothing(o) OrElse o.contractLast <= 0 Then Continue For
                    Dim iv As Double = impliedVolatility(fgOpt_PriceGridUnderlyingPrice, CDbl(fgOpt_PriceGrid.get_TextMatrix(r, 6)), If(col = 13, "C", "P"), ContractInformation.findExpiredDate(o.contractName), o.contractLast)
                    ' Only positive results are counted. For example, results of 0.18, 0.22 and 0
                    ' give (0.18 + 0.22) / 2 = 0.20.
                    If iv > 0 Then sum += iv : n += 1
                Next
            Next
            ' If no option gave a result, the previous volatility is kept and the grid is
            ' re-priced with it.
            If n > 0 Then optVolatility = sum / n
            optTheoRefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnOpt_Calculate_Click", ex, "", "", False)
        Finally
            timerOpt_ChangeComponents.Start()
        End Try
    End Sub

    Private Sub optTheoRefresh()
        ' The expiry is taken from the first call's code. Every row was built for the same month,
        ' so one date serves the whole grid.
        tDate = ContractInformation.findExpiredDate(fgOpt_PriceGrid.get_TextMatrix(2, 13))
        OPInitialize(Today)
        ' OPriceBS receives only the option type and the volatility. The shared spot SP and strike
        ' XP are set before each call, row by row.
        SP = fgOpt_PriceGridUnderlyingPrice
        For r As Integer = 2 To fgOpt_PriceGrid.Rows - 1
            XP = CDbl(fgOpt_PriceGrid.get_TextMatrix(r, 6))
            ' Prices are shown to one decimal place, so 123.456 becomes "123.5". Column 0 holds
            ' the call price and column 12 the put price.
            fgOpt_PriceGrid.set_TextMatrix(r, 0, Format(OPriceBS("C", optVolatility), "0.0"))
            fgOpt_PriceGrid.set_TextMatrix(r, 12, Format(OPriceBS("P", optVolatility), "0.0"))
        Next
        ' The volatility is shown as a percentage, so 0.2 reads "IV 20.0%".
        lblOpt_CurrentContract.Text = fgOpt_Price.get_TextMatrix(1, 0) & " IV " & Format(optVolatility * 100, "0.0") & "%"
    End Sub

    Private Sub setOptComponentsEnabled(ByVal enabled As Boolean)
        btnOpt_Show.Enabled = enabled
        cboOpt_Cont.Enabled = enabled
        cboOpt_MonthYear.Enabled = enabled
        cboOpt_Page.Enabled = enabled
        ' Calculate is enabled only when the other controls are enabled and a strike grid has been
        ' built.
        btnOpt_Calculate.Enabled = enabled AndAlso fgOpt_PriceGridIsInit
    End Sub

    ' Empties the option grids and releases their contracts.
    Private Sub btnOpt_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpt_Clear.Click
        Try
            ' The codes are collected before the rows are removed, since they can't be read once
            ' the grid is emptied.
            Dim contracts As New List(Of String)
            For r As Integer = 2 To fgOpt_PriceGrid.Rows - 1
                contracts.Add(fgOpt_PriceGrid.get_TextMatrix(r, 13))
                contracts.Add(fgOpt_PriceGrid.get_TextMatrix(r, 14))
            Next
            contracts.Add(fgOpt_Price.get_TextMatrix(1, 0))
            ' Rows = 2 keeps rows 0 and 1 and removes every strike row.
            fgOpt_PriceGrid.Rows = 2
            For c As Integer = 0 To fgOpt_Price.Cols - 1 : fgOpt_Price.set_TextMatrix(1, c, "") : Next
            fgOpt_PriceGridIsInit = False
            fgOpt_PriceGridCurrentCallOptionColl = New Collection
            fgOpt_PriceGridCurrentPutOptionColl = New Collection
            fgOpt_PriceGridUnderlyingPrice = 0
            lblOpt_CurrentContract.Text = "-"
            btnOpt_Calculate.Enabled = False
            For Each c As String In contracts
                ' Blank codes are skipped. For example, the underlying cell is empty when no grid
                ' has been shown.
                If c <> "" Then removeUnusedContract(c, False, False, True, False, False, False, False, False)
            Next
        Catch ex As Exception
            writeErrorLog("frmMain", "btnOpt_Clear_Click", ex, "", "", False)
        End Try
    End Sub

    ' One-shot: re-enables the option tab's controls after Show or Calculate.
    Private Sub timerOpt_ChangeComponents_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles timerOpt_ChangeComponents.Elapsed
        Try
            ' Disabling the timer first makes it fire only once per start. Nothing is changed
            ' while the form is closing or has been disposed.
            timerOpt_ChangeComponents.Enabled = False
            If isFormClosing OrElse Me.IsDisposed Then Exit Sub
            setOptComponentsEnabled(True)
        Catch ex As Exception
            writeErrorLog("frmMain", "timerOpt_ChangeComponents_Elapsed", ex, "", "", False)
        End Try
    End Sub
#End Region

End Class
