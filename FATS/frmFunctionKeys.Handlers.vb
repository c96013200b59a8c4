Option Strict Off
Option Explicit On

' The "Special Function Key" dialog: F1/F2 (buy), F5/F6 (sell) settings, the common contract,
' quantity and account, and the automatic BUY/SELL OCO triggers (modSettings' useF*/SpFn*).
Partial Public Class frmFunctionKeys

    ' Each spinner and the text box it steps.
    Private spinTarget As New Dictionary(Of VScrollBar, TextBox)

    Private Sub frmFunctionKeys_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each of the eleven spinners is paired with its box, so the one VScrollBar_Scroll
            ' handler can serve them all.
            spinTarget.Add(VScrollBarBuy_Markup, txtBuy_MarkUp)
            spinTarget.Add(VScrollBarBuy_LimitEqualMarket, txtBuy_LimitEqualMarketPrice)
            spinTarget.Add(VScrollBarBuy_StopEqualMarket, txtBuy_StopEqualMarketPrice)
            spinTarget.Add(VScrollBarBuy_StopEqualSell, txtBuy_StopEqualSellPrice)
            spinTarget.Add(VScrollBarBuy_AutomaticOCOPrice, txtBuy_AutomaticOCOPrice)
            spinTarget.Add(VScrollBarSell_Markup, txtSell_MarkUp)
            spinTarget.Add(VScrollBarSell_LimitEqualMarket, txtSell_LimitEqualMarketPrice)
            spinTarget.Add(VScrollBarSell_StopEqualMarket, txtSell_StopEqualMarketPrice)
            spinTarget.Add(VScrollBarSell_StopEqualSell, txtSell_StopEqualSellPrice)
            spinTarget.Add(VScrollBarSell_AutomaticOCOPrice, txtSell_AutomaticOCOPrice)
            spinTarget.Add(VScrollBarSetting_Qty, txtSetting_Quantity)

            ' types and combos are parallel arrays, so entry i of one belongs with entry i of the
            ' other. The stored price type is used directly as the list position, so the three
            ' strings must stay in code order. A stored value above 2 makes SelectedIndex throw;
            ' the error is logged, and the fields after it stay unfilled.
            Dim types() As Integer = {SpFnBuyOrderPriceType, SpFnSellOrderPriceType, SpFnAutoOCOBuyPriceType, SpFnAutoOCOSellPriceType}
            Dim combos() As ComboBox = {cboBuy_Price, cboSell_Price, cboBuy_AutomaticOCOPrice, cboSell_AutomaticOCOPrice}
            For i As Integer = 0 To 3
                combos(i).Items.Clear()
                combos(i).Items.AddRange(New Object() {langString(75), langString(76), langString(77)})
                combos(i).SelectedIndex = types(i)
            Next
            cboSetting_AC.Items.Clear()
            ' userSetCollection is walked from 1 to Count. Accounts with an empty code are
            ' skipped, and the others are listed in upper case.
            For i As Integer = 1 To userSetCollection.Count
                If userSetCollection.Item(i).accountCode <> "" Then cboSetting_AC.Items.Add(CStr(UCase(userSetCollection.Item(i).accountCode)))
            Next

            chkBuy_FuncF1.Checked = useF1
            chkBuy_FuncF2.Checked = useF2
            chkSell_FuncF5.Checked = useF5
            chkSell_FuncF6.Checked = useF6
            txtBuy_MarkUp.Text = CStr(SpFnBuyOrderAdj)
            txtBuy_LimitEqualMarketPrice.Text = CStr(SpFnBuyLimitAdj)
            txtBuy_StopEqualMarketPrice.Text = CStr(SpFnBuyStopAdj)
            txtBuy_StopEqualSellPrice.Text = CStr(SpFnBuyStopLimitAdj)
            txtBuy_AutomaticOCOPrice.Text = CStr(SpFnAutoOCOBuyPrice)
            txtSell_MarkUp.Text = CStr(SpFnSellOrderAdj)
            txtSell_LimitEqualMarketPrice.Text = CStr(SpFnSellLimitAdj)
            txtSell_StopEqualMarketPrice.Text = CStr(SpFnSellStopAdj)
            txtSell_StopEqualSellPrice.Text = CStr(SpFnSellStopLimitAdj)
            txtSell_AutomaticOCOPrice.Text = CStr(SpFnAutoOCOSellPrice)
            txtSetting_ID.Text = SpFnDefaultContract
            ' A stored quantity of 0 or less shows as an empty box rather than "0". Saving
            ' reverses this by storing 0 for a box that is not numeric.
            txtSetting_Quantity.Text = If(SpFnDefaultQuantity > 0, CStr(SpFnDefaultQuantity), "")
            ' Setting Text rather than a selection shows a saved account even when it is missing
            ' from the list.
            cboSetting_AC.Text = SpFnDefaultAC
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "frmFunctionKeys_Load", ex, "", "", False)
        End Try
    End Sub

    ' The price step of the default contract (trade type 1: 1, 3: 0.01, 10: its spread); 1 when
    ' no contract is known yet. acceptedInput is 2 (decimals) for steps below 1.
    Private Function priceStep() As Double
        ' The step is worked out afresh on every key press and scroll from the contract typed at
        ' that moment. Changing the contract therefore changes the step of every price box at
        ' once.
        Select Case getContractTradeType(txtSetting_ID.Text)
            Case 3 : Return 0.01
            Case 10 : Return getFFSpread(txtSetting_ID.Text)
            Case Else : Return 1
        End Select
    End Function

    ' The trigger prices must be above 0 (range 21); the adjustments and quantity are not negative.
    Private Function rangeOf(ByVal txt As TextBox) As Integer
        ' Every other box, the markups included, gets range 22.
        Return If(txt Is txtBuy_AutomaticOCOPrice OrElse txt Is txtSell_AutomaticOCOPrice OrElse txt Is txtSetting_Quantity, 21, 22)
    End Function

    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBuy_MarkUp.KeyPress, txtBuy_LimitEqualMarketPrice.KeyPress, txtBuy_StopEqualMarketPrice.KeyPress, txtBuy_StopEqualSellPrice.KeyPress, txtBuy_AutomaticOCOPrice.KeyPress, txtSell_MarkUp.KeyPress, txtSell_LimitEqualMarketPrice.KeyPress, txtSell_StopEqualMarketPrice.KeyPress, txtSell_StopEqualSellPrice.KeyPress, txtSell_AutomaticOCOPrice.KeyPress
        Try
            Dim s As Double = priceStep()
            ' The step also picks acceptedInput. For example, type 3 gives a step of 0.01, so 2 is
            ' passed; an FF spread below 1 also gives 2, and a step of 1 gives 1.
            advancedUpdateTextBoxwWithPlusMinus(DirectCast(sender, TextBox), e, If(s < 1, 2, 1), rangeOf(sender), s)
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "txtPrice_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtPrice_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBuy_MarkUp.MouseWheel, txtSell_MarkUp.MouseWheel
        Try
            ' Only the two markup boxes respond to the wheel. They always use range 22, and only
            ' while enabledMouseWheel is on.
            If enabledMouseWheel Then updateTextBoxByWheel(DirectCast(sender, TextBox), e, 22, priceStep())
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "txtPrice_MouseWheel", ex, "", "", False)
        End Try
    End Sub

    Private Sub VScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarBuy_Markup.Scroll, VScrollBarBuy_LimitEqualMarket.Scroll, VScrollBarBuy_StopEqualMarket.Scroll, VScrollBarBuy_StopEqualSell.Scroll, VScrollBarBuy_AutomaticOCOPrice.Scroll, VScrollBarSell_Markup.Scroll, VScrollBarSell_LimitEqualMarket.Scroll, VScrollBarSell_StopEqualMarket.Scroll, VScrollBarSell_StopEqualSell.Scroll, VScrollBarSell_AutomaticOCOPrice.Scroll, VScrollBarSetting_Qty.Scroll
        Try
            ' The sender is looked up to find its box. The quantity spinner always steps by 1,
            ' while the price spinners step by priceStep of the current contract.
            Dim txt As TextBox = spinTarget(DirectCast(sender, VScrollBar))
            updateTextBoxByScrollBar(txt, DirectCast(sender, VScrollBar), e, rangeOf(txt), If(txt Is txtSetting_Quantity, 1, priceStep()))
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "VScrollBar_Scroll", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtSetting_ID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetting_ID.KeyPress
        Try
            advancedUpdateTextBoxwWithPlusMinus(txtSetting_ID, e, 11, 23, 0)
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "txtSetting_ID_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtSetting_Quantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetting_Quantity.KeyPress
        Try
            advancedUpdateTextBoxwWithPlusMinus(txtSetting_Quantity, e, 1, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "txtSetting_Quantity_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboSetting_AC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSetting_AC.KeyPress
        Try
            advancedUpdateComboBox(cboSetting_AC, e, 11)
            ' On Enter, the typed text is looked up as a nickname. When it is found, the box shows
            ' the account it maps to in upper case; when the lookup throws, the typed text stays.
            ' Either way the text is then selected.
            If isEnter(e.KeyChar) Then
                Try
                    cboSetting_AC.Text = CStr(userNickNameCollection(cboSetting_AC.Text).ToUpper)
                Catch ex As Exception
                End Try
                cboSetting_AC.SelectAll()
            End If
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "cboSetting_AC_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnSetting_SearchID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting_SearchID.Click
        Try
            Dim frm As frmSearchContract = frmSearchContract.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchContract
            frm.initiator = searchFromFunctionKey
            frm.Show()
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "btnSetting_SearchID_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnSetting_SearchAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting_SearchAC.Click
        Try
            Dim frm As frmSearchAccount = frmSearchAccount.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchAccount
            frm.initiator = searchFromFunctionKey
            frm.Show()
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "btnSetting_SearchAC_Click", ex, "", "", False)
        End Try
    End Sub

    ' localForeign 2: "market/contract".
    Private Sub notifiedFromSearchContract(ByVal searchFrom As String, ByVal localForeign As Integer, ByVal rawContractName As String)
        ' For example, "MKT/ABC" becomes "ABC". Text with no "/" is kept whole.
        If searchFrom = searchFromFunctionKey Then txtSetting_ID.Text = rawContractName.Substring(rawContractName.LastIndexOf("/") + 1)
    End Sub

    Private Sub notifiedFromSearchAccount(ByVal searchFrom As String, ByVal accountCode As String)
        If searchFrom = searchFromFunctionKey Then cboSetting_AC.Text = accountCode
    End Sub

    ''' <summary>
    ''' The result is always False, so a check can warn, focus the bad control and fail in one
    ''' Return refuse(...).
    ''' </summary>
    Private Function refuse(ByVal message As String, ByVal ctl As Control) As Boolean
        MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ctl.Focus()
        Return False
    End Function

    ' Contract, quantity (1..defaultQuantityMaximum) and account, as checkEnterOrder checks them.
    Private Function isCommonSettingValid() As Boolean
        ' The checks run in order, and the first failure shows its message and focuses its
        ' control. The contract passes if getTradeContract finds it or tradeContractsFF contains
        ' it. For quantity, "abc" fails the numeric check, "0" fails the check for 0 or less, and
        ' a value above defaultQuantityMaximum fails the maximum check.
        Dim contract As String = UCase(txtSetting_ID.Text)
        If contract = "" Then Return refuse(langString(6), txtSetting_ID)
        If IsNothing(getTradeContract(contract)) AndAlso Not isObjectContainedInCollection(tradeContractsFF, contract) Then Return refuse(langString(7), txtSetting_ID)
        If Not IsNumeric(txtSetting_Quantity.Text) Then Return refuse(langString(10), txtSetting_Quantity)
        If CLng(txtSetting_Quantity.Text) > defaultQuantityMaximum Then Return refuse(langString(11) & defaultQuantityMaximum, txtSetting_Quantity)
        If CLng(txtSetting_Quantity.Text) <= 0 Then Return refuse(langString(12), txtSetting_Quantity)
        If cboSetting_AC.Text = "" Then Return refuse(langString(13), cboSetting_AC)
        If Not isAccountValid(UCase(cboSetting_AC.Text)) Then Return refuse(langString(14), cboSetting_AC)
        Return True
    End Function

    Private Function areAdjustmentsValid(ByVal ParamArray boxes() As TextBox) As Boolean
        For Each txt As TextBox In boxes
            ' OrElse keeps CDbl from running on text that is not numeric. Both "" and "-1" are
            ' refused; "0" is accepted.
            If Not IsNumeric(txt.Text) OrElse CDbl(txt.Text) < 0 Then Return refuse(langString(990), txt)
        Next
        Return True
    End Function

    Private Sub btnSetting_AllKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting_AllKeys.Click
        Try
            ' The contract, quantity and account are checked only when at least one of F1, F2, F5
            ' or F6 is ticked, so all keys can be turned off with these fields empty. The
            ' adjustments are always checked. Here the two trigger prices need only be 0 or more;
            ' the check for above 0 happens only in addAutomaticOCO.
            If (chkBuy_FuncF1.Checked OrElse chkBuy_FuncF2.Checked OrElse chkSell_FuncF5.Checked OrElse chkSell_FuncF6.Checked) AndAlso Not isCommonSettingValid() Then Exit Sub
            If Not areAdjustmentsValid(txtBuy_MarkUp, txtBuy_LimitEqualMarketPrice, txtBuy_StopEqualMarketPrice, txtBuy_StopEqualSellPrice, txtBuy_AutomaticOCOPrice,
                                       txtSell_MarkUp, txtSell_LimitEqualMarketPrice, txtSell_StopEqualMarketPrice, txtSell_StopEqualSellPrice, txtSell_AutomaticOCOPrice) Then Exit Sub

            ' Nothing is assigned until both checks pass, so a refused save leaves every setting
            ' as it was. The CDbl calls cannot fail on text that has already passed IsNumeric.
            useF1 = chkBuy_FuncF1.Checked
            useF2 = chkBuy_FuncF2.Checked
            useF5 = chkSell_FuncF5.Checked
            useF6 = chkSell_FuncF6.Checked
            SpFnBuyOrderPriceType = cboBuy_Price.SelectedIndex
            SpFnBuyOrderAdj = CDbl(txtBuy_MarkUp.Text)
            SpFnBuyLimitAdj = CDbl(txtBuy_LimitEqualMarketPrice.Text)
            SpFnBuyStopAdj = CDbl(txtBuy_StopEqualMarketPrice.Text)
            SpFnBuyStopLimitAdj = CDbl(txtBuy_StopEqualSellPrice.Text)
            SpFnAutoOCOBuyPriceType = cboBuy_AutomaticOCOPrice.SelectedIndex
            SpFnAutoOCOBuyPrice = CDbl(txtBuy_AutomaticOCOPrice.Text)
            SpFnSellOrderPriceType = cboSell_Price.SelectedIndex
            SpFnSellOrderAdj = CDbl(txtSell_MarkUp.Text)
            SpFnSellLimitAdj = CDbl(txtSell_LimitEqualMarketPrice.Text)
            SpFnSellStopAdj = CDbl(txtSell_StopEqualMarketPrice.Text)
            SpFnSellStopLimitAdj = CDbl(txtSell_StopEqualSellPrice.Text)
            SpFnAutoOCOSellPriceType = cboSell_AutomaticOCOPrice.SelectedIndex
            SpFnAutoOCOSellPrice = CDbl(txtSell_AutomaticOCOPrice.Text)
            SpFnDefaultContract = UCase(txtSetting_ID.Text)
            ' When the common settings were skipped, a quantity that is not numeric is stored as
            ' 0, which Load shows as an empty box.
            SpFnDefaultQuantity = If(IsNumeric(txtSetting_Quantity.Text), CInt(txtSetting_Quantity.Text), 0)
            SpFnDefaultAC = UCase(cboSetting_AC.Text)
            ' The settings are persisted before the dialog reports OK and closes.
            saveFunctionKeysSetting()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "btnSetting_AllKeys_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnBuy_AutomaticOCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy_AutomaticOCO.Click
        ' Buy passes side 1: main order 1, OCO side 0 and compare 1 (">="). Sell passes 0, which
        ' gives the opposite of each.
        addAutomaticOCO(1, cboBuy_AutomaticOCOPrice, txtBuy_AutomaticOCOPrice, cboBuy_Price, txtBuy_MarkUp, txtBuy_LimitEqualMarketPrice, txtBuy_StopEqualMarketPrice, txtBuy_StopEqualSellPrice)
    End Sub

    Private Sub btnSell_AutomaticOCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell_AutomaticOCO.Click
        addAutomaticOCO(0, cboSell_AutomaticOCOPrice, txtSell_AutomaticOCOPrice, cboSell_Price, txtSell_MarkUp, txtSell_LimitEqualMarketPrice, txtSell_StopEqualMarketPrice, txtSell_StopEqualSellPrice)
    End Sub

    ' A trigger "if [type] >= price" (buy) or "<= price" (sell) that fires the F2 / F6 sequence
    ' once (frmMain.fireAutoOCO); the OCO prices are adjustments to the main order's done price.
    Private Sub addAutomaticOCO(ByVal side As Short, ByVal cboCondition As ComboBox, ByVal txtCondition As TextBox, ByVal cboPrice As ComboBox, ByVal txtAdj As TextBox, ByVal txtLimit As TextBox, ByVal txtStop As TextBox, ByVal txtStopLimit As TextBox)
        Try
            ' The order is: common settings, adjustments, the trigger price being numeric and
            ' above 0, then confirmation. Any refusal or a No leaves autoOCOCollection unchanged.
            If Not isCommonSettingValid() OrElse Not areAdjustmentsValid(txtAdj, txtLimit, txtStop, txtStopLimit) Then Exit Sub
            ' refuse's result is ignored here, and the colon puts Exit Sub on the same line.
            If Not IsNumeric(txtCondition.Text) Then refuse(langString(36), txtCondition) : Exit Sub
            If CDbl(txtCondition.Text) <= 0 Then refuse(langString(37), txtCondition) : Exit Sub
            If MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

            Dim fnOCO As New OCO
            fnOCO.contract = UCase(txtSetting_ID.Text)
            fnOCO.accountCode = UCase(cboSetting_AC.Text)
            ' isCommonSettingValid has already passed isAccountValid for this account code before
            ' getAccount is asked for its AECode.
            fnOCO.AECode = getAccount(fnOCO.accountCode).AECode
            ' Trade type 10 gives "F" and all others give "L", the same codes AMSType uses.
            fnOCO.futuresType = If(getContractTradeType(fnOCO.contract) = 10, "F", "L")
            fnOCO.conditionPriceType = cboCondition.SelectedIndex
            ' side doubles as the compare code: buy 1 means ">=" and sell 0 means "<=". 1 - side
            ' gives the OCO the opposite side, 1 to 0 and 0 to 1.
            fnOCO.conditionCompare = side
            fnOCO.conditionPrice = CDbl(txtCondition.Text)
            ' The trigger takes the current box values directly. It does not depend on the SpFn*
            ' settings, which change only through btnSetting_AllKeys_Click.
            fnOCO.MOPriceType = cboPrice.SelectedIndex
            fnOCO.MOAdjustment = CDbl(txtAdj.Text)
            fnOCO.MOOrderQty = CLng(txtSetting_Quantity.Text)
            fnOCO.MOSide = side
            fnOCO.OCOSide = 1 - side
            fnOCO.OCOLimitPrice = CDbl(txtLimit.Text)
            fnOCO.OCOStopPrice = CDbl(txtStop.Text)
            fnOCO.OCOStopLimitPrice = CDbl(txtStopLimit.Text)
            ' The new trigger starts as pending "P". It is stored under its own key and saved, its
            ' contract joins the monitored contracts, and the function-key grid is redrawn; the
            ' dialog stays open.
            fnOCO.status = "P"
            autoOCOCollection.Add(fnOCO, fnOCO.generateKey())
            saveAutoOCO()
            addMonitorContract(fnOCO.contract)
            modFrmMain.fgFuncKey_AutoOCORefresh()
        Catch ex As Exception
            writeErrorLog("frmFunctionKeys", "addAutomaticOCO", ex, "", "", False)
        End Try
    End Sub

End Class
