Option Strict Off
Option Explicit On

' frmMain's "Alert + SO" tab (alerts, stored orders) and "Stop Limit" tab (client stop-limit orders
' kept here and checked by the timer, server stop orders kept by the broker).
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' The numeric boxes of the two tabs, by box and by its scroll bar:
    ' {box, contract box giving the price step (Nothing: step 1), key/scroll range, wheel range}.
    Private numBoxes As New Dictionary(Of Object, Object())

#Region "Set-up and shared helpers"
    ' Fills the tabs' fixed lists, which nothing else fills, and the numeric-box table.
    Private Sub frmMain_LoadAlertStop(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception here is logged and skips the rest of the set-up. The later lists and the
        ' numBoxes table would then stay unfilled, and the Dictionary lookups in the key, wheel
        ' and scroll handlers would throw and be logged in their turn.
        Try
            ' Each price-type list gets the same three texts in the same order. conditionPriceType
            ' is stored as the SelectedIndex, so the panels must agree on what 0, 1 and 2 mean.
            For Each cbo As ComboBox In {cboALSO_ALPriceType, cboStopLimit_AdvancedConditionPriceType, cboStopLimit_ServerConditionPriceType}
                fillCombo(cbo, langString(75), langString(76), langString(77))
            Next
            ' The buy/sell lists are filled before the compare lists. Filling a compare list
            ' selects its index 0, which raises
            ' cboStopLimit_AdvancedConditionCompare_SelectedIndexChanged, and that handler writes
            ' into the advanced buy/sell list, which must already hold items.
            For Each cbo As ComboBox In {cboALSO_SOBuySell, cboStopLimit_AdvancedOrderBuySell, cboStopLimit_ServerOrderBuySell}
                fillCombo(cbo, langString(44), langString(45))
            Next
            ' Index 0 is "<=" and index 1 is ">=" in each of these lists; alerts and advanced
            ' orders store that index as compare.
            For Each cbo As ComboBox In {cboALSO_ALCompare, cboStopLimit_AdvancedConditionCompare, cboStopLimit_ServerConditionCompare}
                fillCombo(cbo, "<=", ">=")
            Next
            ' Two Stop Type entries; readStopLimitOrder turns the chosen index into both the
            ' compare direction and the order side.
            fillCombo(cboStopLimit_BasicConditionType, langString(970), langString(971))
            fillCombo(cboStopLimit_ServerBasicConditionType, langString(970), langString(971))
            ' Text 972 is the label for the Basic panel, the one shown first;
            ' btnStopLimit_Basic_Click later shows 972 plus the panel index, that is 972 to 975.
            lblStopLimit_Mode.Text = langString(972)
            ' Each row is {box, scroll bar, contract box, key/scroll range, wheel range}. Four
            ' server rows have no bar and repeat the box in the bar slot, so both stores below
            ' write the same key.
            For Each b As Object() In New Object()() {
                    New Object() {txtALSO_ALPrice, VScrollBarALSO_ALPrice, txtALSO_ALContract, 21, 21},
                    New Object() {txtALSO_SOPrice, VScrollBarALSO_SOPrice, txtALSO_SOContract, 22, 21},
                    New Object() {txtALSO_SOQuantity, VScrollBarALSO_SOQuantity, Nothing, 21, 21},
                    New Object() {txtStopLimit_AdvancedConditionPrice, VScrollBarStopLimit_AdvancedConditionPrice, txtStopLimit_AdvancedConditionContract, 21, 21},
                    New Object() {txtStopLimit_AdvancedOrderPrice, VScrollBarStopLimit_AdvancedOrderPrice, txtStopLimit_AdvancedOrderContract, 22, 21},
                    New Object() {txtStopLimit_AdvancedOrderQuantity, VScrollBarStopLimit_AdvancedOrderQuantity, Nothing, 21, 21},
                    New Object() {txtStopLimit_AdvancedOrderResponseTime, VScrollBarStopLimit_AdvancedOrderResponseTime, Nothing, 22, 22},
                    New Object() {txtStopLimit_BasicConditionPrice, VScrollBarStopLimit_BasicConditionPrice, txtStopLimit_BasicConditionContract, 21, 21},
                    New Object() {txtStopLimit_BasicOrderMarkup, VScrollBarStopLimit_BasicOrderMarkup, txtStopLimit_BasicConditionContract, 22, 22},
                    New Object() {txtStopLimit_BasicOrderQuantity, VScrollBarStopLimit_BasicOrderQuantity, Nothing, 21, 21},
                    New Object() {txtStopLimit_BasicOrderResponseTime, VScrollBarStopLimit_BasicOrderResponseTime, Nothing, 22, 22},
                    New Object() {txtStopLimit_ServerBasicConditionPrice, txtStopLimit_ServerBasicConditionPrice, txtStopLimit_ServerBasicConditionContract, 21, 21},
                    New Object() {txtStopLimit_ServerBasicOrderMarkup, VScrollBarStopLimit_ServerBasicOrderMarkup, txtStopLimit_ServerBasicConditionContract, 22, 22},
                    New Object() {txtStopLimit_ServerBasicOrderQuantity, VScrollBarStopLimit_ServerBasicOrderQuantity, Nothing, 21, 21},
                    New Object() {txtStopLimit_ServerConditionPrice, txtStopLimit_ServerConditionPrice, txtStopLimit_ServerConditionContract, 21, 21},
                    New Object() {txtStopLimit_ServerOrderPrice, txtStopLimit_ServerOrderPrice, txtStopLimit_ServerOrderContract, 22, 21},
                    New Object() {txtStopLimit_ServerOrderQuantity, txtStopLimit_ServerOrderQuantity, Nothing, 21, 21}}
                ' The bar drops out of the stored entry: entry(0) is the box, entry(1) the
                ' contract box or Nothing, entry(2) the key/scroll range and entry(3) the wheel
                ' range.
                Dim entry() As Object = {b(0), b(2), b(3), b(4)}
                ' Stored under the box for the KeyPress and MouseWheel handlers and under the bar
                ' for numBar_Scroll, which gets the box back through entry(0).
                numBoxes(b(0)) = entry
                numBoxes(b(1)) = entry
            Next
        Catch ex As Exception
            writeErrorLog("frmMain", "frmMain_LoadAlertStop", ex, "", "", False)
        End Try
    End Sub

    Private Sub fillCombo(ByVal cbo As ComboBox, ByVal ParamArray items() As String)
        ' Clearing first makes a repeated call replace the items rather than append. Setting index
        ' 0 afterwards raises the list's SelectedIndexChanged, and it needs at least one item or
        ' the assignment throws.
        cbo.Items.Clear()
        cbo.Items.AddRange(items)
        cbo.SelectedIndex = 0
    End Sub

    ' The collection key in the last (hidden) column of the grid's selected row; "" when none.
    Private Function selectedKey(ByVal fg As AxVSFlex7N.AxVSFlexGrid) As String
        ' Row is below FixedRows when a header row or no row (-1) is current. That case, and a row
        ' past the end, gives "", so the caller's isObjectContainedInCollection test fails and the
        ' caller exits.
        If fg.Row < fg.FixedRows OrElse fg.Row >= fg.Rows Then Return ""
        Return fg.get_TextMatrix(fg.Row, fg.Cols - 1)
    End Function

    ' Shows a validation message, selects the field and answers False.
    Private Function refuse(ByVal message As String, ByVal ctl As Control) As Boolean
        MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ctl.Focus()
        ' Anything that is not a TextBox is cast to ComboBox, so only these two control types may
        ' be passed.
        If TypeOf ctl Is TextBox Then CType(ctl, TextBox).SelectAll() Else CType(ctl, ComboBox).SelectAll()
        ' Always False, so a check can end with Return refuse(...) and checks can be chained with
        ' AndAlso. The first refused field stops the chain, and only one message shows.
        Return False
    End Function

    Private Function checkContractBox(ByVal txt As TextBox) As Boolean
        ' An empty box is refused before any lookup. A contract passes when getTradeContract knows
        ' it or when it is a key of tradeContractsFF.
        If txt.Text.Length = 0 Then Return refuse(langString(6), txt)
        If IsNothing(ContractInformation.getTradeContract(txt.Text)) AndAlso Not isObjectContainedInCollection(tradeContractsFF, txt.Text) Then Return refuse(langString(7), txt)
        Return True
    End Function

    Private Function checkAccountBox(ByVal cbo As ComboBox) As Boolean
        If cbo.Text.Length = 0 Then Return refuse(langString(13), cbo)
        If Not AccountInformation.isAccountValid(cbo.Text) Then Return refuse(langString(14), cbo)
        Return True
    End Function

    Private Function checkQuantityBox(ByVal txt As TextBox) As Boolean
        ' CLng of non-numeric text throws; the exception leaves this check and is logged by the
        ' calling handler's Catch.
        If txt.Text.Length = 0 Then Return refuse(langString(10), txt)
        ' Checks run empty, then above defaultQuantityMaximum (the limit is appended to message
        ' 11), then zero or negative. For example "0" passes the maximum test and is refused with
        ' message 12.
        If CLng(txt.Text) > defaultQuantityMaximum Then Return refuse(langString(11) & defaultQuantityMaximum & " !", txt)
        If CLng(txt.Text) <= 0 Then Return refuse(langString(12), txt)
        Return True
    End Function

    ' Empty: emptyMessage; below the lowest allowed value (0 when zeroAllowed, else above 0): badMessage.
    Private Function checkPriceBox(ByVal txt As TextBox, ByVal emptyMessage As Integer, ByVal badMessage As Integer, ByVal zeroAllowed As Boolean) As Boolean
        If txt.Text.Length = 0 Then Return refuse(langString(emptyMessage), txt)
        ' With zeroAllowed False, 0 and negatives get badMessage; with True only negatives do.
        ' That is how a markup or order price of 0 passes in readStopLimitOrder.
        If CDbl(txt.Text) < 0 OrElse (CDbl(txt.Text) = 0 AndAlso Not zeroAllowed) Then Return refuse(langString(badMessage), txt)
        Return True
    End Function

    ' Asks (124) when price is more than 20 % away from the contract's last price; False on No.
    Private Function deviationAccepted(ByVal contract As String, ByVal price As Double, ByVal txt As TextBox) As Boolean
        Dim ci As ContractInformation = ContractInformation.getActiveContract(contract)
        ' No question is asked when the contract is not active, its last price is at most 0.001,
        ' or the relative gap is within 20 %. Last 100 and price 118 gives 0.18 and passes; price
        ' 125 gives 0.25 and asks.
        If IsNothing(ci) OrElse ci.contractLast <= 0.001 OrElse Math.Abs((price - ci.contractLast) / ci.contractLast) <= 0.2 Then Return True
        ' The box is focused and selected before the question so the value being asked about is
        ' visible.
        txt.Focus()
        txt.SelectAll()
        ' Answering No returns False and the caller drops the order.
        Return MessageBox.Show(langString(124), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
    End Function

    Private Function futuresTypeOf(ByVal contract As String) As String
        ' Trade type 10 gives "F"; any other type, an unknown one included, gives "L".
        Return If(ContractInformation.getContractTradeType(contract) = 10, "F", "L")
    End Function

    Private Sub duplicateRefused()
        MessageBox.Show(langString(976), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
#End Region

#Region "Alerts"
    Private Sub btnALSO_ALAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALSO_ALAdd.Click
        Try
            ' AndAlso stops at the first refused field, so at most one message shows per click and
            ' nothing below runs.
            If Not (checkContractBox(txtALSO_ALContract) AndAlso checkPriceBox(txtALSO_ALPrice, 36, 37, False) AndAlso checkAccountBox(cboALSO_ALAC)) Then Exit Sub
            Dim ao As New AlertOrder
            ao.contract = UCase(txtALSO_ALContract.Text)
            ao.priceType = cboALSO_ALPriceType.SelectedIndex
            ao.compare = cboALSO_ALCompare.SelectedIndex
            ao.limitPrice = CDbl(txtALSO_ALPrice.Text)
            ao.account = UCase(cboALSO_ALAC.Text)
            ao.futuresType = futuresTypeOf(ao.contract)
            Try
                ' Collection.Add throws ArgumentException for a key already present. An alert
                ' whose generateKey matches an existing one is therefore refused, and nothing is
                ' saved, monitored or redrawn.
                alertOrdersCollection.Add(ao, ao.generateKey)
            Catch ex As ArgumentException
                duplicateRefused()
                Exit Sub
            End Try
            ' Saving, monitoring the contract and redrawing happen only after the add succeeded.
            saveAlertOrders()
            addMonitorContract(ao.contract)
            fgALSO_ALRefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnALSO_ALAdd_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnALSO_ALAmend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALSO_ALAmend.Click, fgALSO_AL.DblClick
        Try
            Dim key As String = selectedKey(fgALSO_AL)
            If Not isObjectContainedInCollection(alertOrdersCollection, key) Then Exit Sub
            ' Cleared before the change form opens; the form reports back through
            ' notifiedFromChangeAlertOrder with AMENDORDER or REMOVEORDER.
            readyToCheckAlertCollection = False
            Dim frm As frmChangeAlertOrder = frmChangeAlertOrder.getInstance()
            frm.Owner = Me
            frm.whenThisFormClose = AddressOf notifiedFromChangeAlertOrder
            ' The instance from getInstance is shown first and then filled with the selected
            ' alert.
            frm.Show()
            frm.initForm(alertOrdersCollection(key))
        Catch ex As Exception
            writeErrorLog("frmMain", "btnALSO_ALAmend_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnALSO_ALRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALSO_ALRemove.Click
        Try
            Dim key As String = selectedKey(fgALSO_AL)
            If Not isObjectContainedInCollection(alertOrdersCollection, key) Then Exit Sub
            If MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            ' Removal goes through the same callback the change form uses, so removal, releasing
            ' the contract, saving and redrawing share one path.
            notifiedFromChangeAlertOrder(alertOrdersCollection(key), Nothing, frmChangeAlertOrder.REMOVEORDER)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnALSO_ALRemove_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub notifiedFromChangeAlertOrder(ByVal oriOrder As AlertOrder, ByVal newOrder As AlertOrder, ByVal action As Integer)
        Try
            ' The original is taken out first so an amended alert whose key is unchanged is not
            ' refused as a duplicate of itself.
            alertOrdersCollection.Remove(oriOrder.generateKey)
            If action = frmChangeAlertOrder.AMENDORDER Then
                Try
                    alertOrdersCollection.Add(newOrder, newOrder.generateKey)
                Catch ex As ArgumentException
                    ' When the new key collides with another alert, the original is put back under
                    ' its own key, leaving the collection as it was before the amend.
                    alertOrdersCollection.Add(oriOrder, oriOrder.generateKey)
                    duplicateRefused()
                End Try
            Else
                ' Only a removal releases the contract; an amend leaves monitoring as it was.
                removeUnusedContract(oriOrder.contract)
            End If
            ' Saved and redrawn on every path, the refused amend included.
            saveAlertOrders()
            fgALSO_ALRefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "notifiedFromChangeAlertOrder", ex, CStr(action), "", False)
        End Try
    End Sub

    Private Sub btnALSO_ALSearchContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALSO_ALSearchContract.Click, btnALSO_SOSearchContract.Click, btnStopLimit_AdvancedConditionSearchContract.Click, btnStopLimit_AdvancedOrderSearchContract.Click, btnStopLimit_BasicConditionSearchContract.Click
        Try
            Dim frm As frmSearchContract = frmSearchContract.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchContract
            ' The search form reports through notifiedFromSearchContract, which uses initiator to
            ' pick the box to fill. Any sender that fails the first four tests is taken as the
            ' basic condition button.
            frm.initiator = If(sender Is btnALSO_ALSearchContract, searchFromAlert, If(sender Is btnALSO_SOSearchContract, searchFromStoredOrder,
                If(sender Is btnStopLimit_AdvancedConditionSearchContract, searchFromStopLimitAdvancedCondition, If(sender Is btnStopLimit_AdvancedOrderSearchContract, searchFromStopLimitAdvancedOrder, searchFromStopLimitBasicCondition))))
            frm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnALSO_ALSearchContract_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnALSO_ALSearchAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALSO_ALSearchAC.Click, btnALSO_SOSearchAC.Click, btnStopLimit_AdvancedOrderSearchAC.Click, btnStopLimit_BasicOrderSearchAC.Click, btnStopLimit_ServerBasicOrderSearchAC.Click
        Try
            Dim frm As frmSearchAccount = frmSearchAccount.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchAccount
            ' Same pattern for accounts: any sender that fails the first four tests is taken as
            ' the server basic order button.
            frm.initiator = If(sender Is btnALSO_ALSearchAC, searchFromAlert, If(sender Is btnALSO_SOSearchAC, searchFromStoredOrder,
                If(sender Is btnStopLimit_AdvancedOrderSearchAC, searchFromStopLimitAdvancedOrder, If(sender Is btnStopLimit_BasicOrderSearchAC, searchFromStopLimitBasicOrder, searchFromStopLimitServerBasicOrder))))
            frm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnALSO_ALSearchAC_Click", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Stored orders"
    ' The Order group's fields as a StoredOrder, validated as checkEnterOrder does; Nothing when refused.
    Private Function readStoredOrder() As StoredOrder
        ' Checks run in this order: contract, price present, price positive, quantity, then
        ' account. Each one stops at its first refusal.
        If Not checkContractBox(txtALSO_SOContract) Then Return Nothing
        If txtALSO_SOPrice.Text.Length = 0 Then refuse(langString(8), txtALSO_SOPrice) : Return Nothing
        ' A contract text containing "/" is exempt from the positive-price rule, so its price may
        ' be 0 or negative.
        If InStr(txtALSO_SOContract.Text, "/") = 0 AndAlso CDbl(txtALSO_SOPrice.Text) <= 0 Then refuse(langString(9), txtALSO_SOPrice) : Return Nothing
        If Not (checkQuantityBox(txtALSO_SOQuantity) AndAlso checkAccountBox(cboALSO_SOAC)) Then Return Nothing
        Dim so As New StoredOrder
        so.account = UCase(cboALSO_SOAC.Text)
        so.contract = UCase(txtALSO_SOContract.Text)
        ' Side index to stored value: index 0 gives 1 and index 1 gives 0. fgALSO_SO_SelChange
        ' applies the same formula to go back.
        so.buySell = Math.Abs(cboALSO_SOBuySell.SelectedIndex - 1)
        so.price = CDbl(txtALSO_SOPrice.Text)
        so.quantity = CLng(txtALSO_SOQuantity.Text)
        Return so
    End Function

    ' Add, or (Amend) replace the selected stored order with the Order group's fields.
    Private Sub btnALSO_SOAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALSO_SOAdd.Click, btnALSO_SOAmend.Click
        Try
            Dim oldKey As String = selectedKey(fgALSO_SO)
            ' Amend needs a selected stored order; Add ignores the selection.
            If sender Is btnALSO_SOAmend AndAlso Not isObjectContainedInCollection(storedOrdersCollection, oldKey) Then Exit Sub
            Dim so As StoredOrder = readStoredOrder()
            If IsNothing(so) Then Exit Sub
            ' The duplicate test runs before the old order is taken out. An Amend must therefore
            ' produce a key that no stored order already has, the selected one included.
            If isObjectContainedInCollection(storedOrdersCollection, so.generateKey) Then duplicateRefused() : Exit Sub
            ' The old order is removed only after every check passed, so a refused Amend keeps it.
            If sender Is btnALSO_SOAmend Then storedOrdersCollection.Remove(oldKey)
            storedOrdersCollection.Add(so, so.generateKey)
            saveStoredOrders()
            fgALSO_SORefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnALSO_SOAdd_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnALSO_SORemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnALSO_SORemove.Click
        Try
            Dim key As String = selectedKey(fgALSO_SO)
            If Not isObjectContainedInCollection(storedOrdersCollection, key) Then Exit Sub
            ' Nothing changes unless the user confirms with Yes.
            If MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            storedOrdersCollection.Remove(key)
            saveStoredOrders()
            fgALSO_SORefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnALSO_SORemove_Click", ex, "", "", False)
        End Try
    End Sub

    ' Loads the selected stored order into the Order group, for Amend.
    Private Sub fgALSO_SO_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgALSO_SO.SelChange
        Try
            Dim key As String = selectedKey(fgALSO_SO)
            ' A header or empty row leaves the fields as they are.
            If Not isObjectContainedInCollection(storedOrdersCollection, key) Then Exit Sub
            Dim so As StoredOrder = storedOrdersCollection(key)
            txtALSO_SOContract.Text = so.contract
            txtALSO_SOPrice.Text = CStr(so.price)
            txtALSO_SOQuantity.Text = CStr(so.quantity)
            ' Reverse of readStoredOrder's mapping: stored 1 shows index 0, and stored 0 shows
            ' index 1.
            cboALSO_SOBuySell.SelectedIndex = Math.Abs(so.buySell - 1)
            cboALSO_SOAC.Text = so.account
        Catch ex As Exception
            writeErrorLog("frmMain", "fgALSO_SO_SelChange", ex, "", "", False)
        End Try
    End Sub

    ' Puts the stored order into the order entry fields (and the pop-up order windows) for sending.
    Private Sub fgALSO_SO_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgALSO_SO.DblClick
        Try
            Dim key As String = selectedKey(fgALSO_SO)
            If Not isObjectContainedInCollection(storedOrdersCollection, key) Then Exit Sub
            Dim so As StoredOrder = storedOrdersCollection(key)
            ' Contract and account go through the display-change routines, while price and
            ' quantity go straight into the entry boxes. The same three values are then passed to
            ' the pop-up entry windows.
            changeDisplayContract(so.contract)
            txtEnterOrder_Price.Text = CStr(so.price)
            txtEnterOrder_Quantity.Text = CStr(so.quantity)
            changeDisplayAccount(so.account)
            PassValueToPopUp_EnterOrder(so.contract, CStr(so.price), CStr(so.quantity))
        Catch ex As Exception
            writeErrorLog("frmMain", "fgALSO_SO_DblClick", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Stop limit"
    Private Sub btnStopLimit_Basic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_Basic.Click, btnStopLimit_Advanced.Click, btnStopLimit_ServerBasic.Click, btnStopLimit_ServerAdvanced.Click
        Try
            ' Panels and buttons are listed in the same order, so a button's position selects its
            ' panel.
            Dim panels() As Panel = {panelStopLimit_Basic, panelStopLimit_Advanced, panelStopLimit_ServerBasic, panelStopLimit_Server}
            ' chosen is 0 to 3, because the handler is wired only to these four buttons.
            Dim chosen As Integer = Array.IndexOf(New Object() {btnStopLimit_Basic, btnStopLimit_Advanced, btnStopLimit_ServerBasic, btnStopLimit_ServerAdvanced}, sender)
            For i As Integer = 0 To 3
                ' Exactly one panel stays visible.
                panels(i).Visible = (i = chosen)
            Next
            panels(chosen).BringToFront()
            ' Brought forward after the panel so this group stays on top of whichever panel was
            ' chosen.
            GB_ServerStopLoss.BringToFront()
            lblStopLimit_Mode.Text = langString(972 + chosen)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnStopLimit_Basic_Click", ex, "", "", False)
        End Try
    End Sub

    ' Validates a panel as frmChangeStopLimitOrder's Amend does, plus the fields that form cannot
    ' edit, and builds its order; Nothing when refused. Basic panels (buySell Nothing) trade the
    ' condition contract on its last price; compare is then the Stop Type (0 Stop Buy >=, 1 Stop
    ' Sell <=) and ordPrice the markup added to (buy) or taken from (sell) the target price.
    Private Function readStopLimitOrder(ByVal condContract As TextBox, ByVal priceType As ComboBox, ByVal compare As ComboBox, ByVal condPrice As TextBox,
                                        ByVal account As ComboBox, ByVal ordContract As TextBox, ByVal ordPrice As TextBox, ByVal buySell As ComboBox,
                                        ByVal quantity As TextBox, ByVal responseTime As TextBox) As StopLimitOrder
        ' Basic panels are called with no buy/sell list, no order contract and no price-type list;
        ' a Nothing buySell is what marks them.
        Dim basic As Boolean = IsNothing(buySell)
        ' Checks stop at the first refusal, in this order: condition contract, condition price
        ' above 0, account, order contract (advanced only), order price or markup (0 allowed),
        ' quantity, response time.
        If Not (checkContractBox(condContract) AndAlso checkPriceBox(condPrice, 36, 37, False) AndAlso checkAccountBox(account)) Then Return Nothing
        If Not (basic OrElse checkContractBox(ordContract)) Then Return Nothing
        If Not (checkPriceBox(ordPrice, 67, 72, True) AndAlso checkQuantityBox(quantity)) Then Return Nothing
        If Not IsNothing(responseTime) Then
            ' Server panels pass Nothing and skip the response time. A client value must be 0 to
            ' 30, so 30 passes and 31 is refused with message 71.
            If responseTime.Text.Length = 0 Then refuse(langString(70), responseTime) : Return Nothing
            If CLng(responseTime.Text) < 0 OrElse CLng(responseTime.Text) > 30 Then refuse(langString(71), responseTime) : Return Nothing
        End If
        Dim slo As New StopLimitOrder
        With slo
            .account = UCase(account.Text)
            .conditionContract = UCase(condContract.Text)
            .futuresType = futuresTypeOf(.conditionContract)
            .conditionLimitPrice = CDbl(condPrice.Text)
            .orderQuantity = CLng(quantity.Text)
            ' Set for every order built here; addServerStop clears it for server stops.
            .stopLimitStoredInClient = True
            If Not IsNothing(responseTime) Then .responseTime = CShort(responseTime.Text)
            If basic Then
                .conditionPriceType = HangSengModule.priceType.Last
                ' Stop Type index 0 gives conditionCompare 1 and orderBuySell 1; index 1 gives 0
                ' and 0.
                .conditionCompare = 1 - compare.SelectedIndex
                .orderBuySell = 1 - compare.SelectedIndex
                .orderContract = .conditionContract
                ' With target 20000 and markup 5, Stop Type 0 (orderBuySell 1) gives 20005, and
                ' Stop Type 1 (orderBuySell 0) gives 19995.
                .orderPrice = .conditionLimitPrice + If(.orderBuySell = 1, 1, -1) * CDbl(ordPrice.Text)
            Else
                ' Only advanced orders get type 1. The add and remove routines log type 1 as "A"
                ' and any other type as "B".
                .stopLimitOrderType = 1
                .conditionPriceType = priceType.SelectedIndex
                .conditionCompare = compare.SelectedIndex
                .orderContract = UCase(ordContract.Text)
                .orderPrice = CDbl(ordPrice.Text)
                ' Same side mapping as stored orders: index 0 gives 1, and index 1 gives 0.
                .orderBuySell = Math.Abs(buySell.SelectedIndex - 1)
            End If
            ' Each price is checked against its own contract's last price. For a basic order the
            ' derived order price is reported on the condition box, because the markup box holds
            ' no price.
            If Not deviationAccepted(.conditionContract, .conditionLimitPrice, condPrice) Then Return Nothing
            If Not deviationAccepted(.orderContract, .orderPrice, If(basic, condPrice, ordPrice)) Then Return Nothing
            ' Basic orders trade their condition contract, so only advanced orders can reach this
            ' question.
            If .conditionContract <> .orderContract AndAlso MessageBox.Show(langString(63), langString(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return Nothing
            ' Asked when the compare index equals the buy/sell index, for example "<=" (0) with
            ' buy/sell index 0. Text 64 or 65 is chosen by that index.
            If Not basic AndAlso compare.SelectedIndex = buySell.SelectedIndex AndAlso
                MessageBox.Show(langString(If(buySell.SelectedIndex = 0, 64, 65)), langString(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return Nothing
        End With
        ' A final confirmation; a No here or at any question above returns Nothing, and nothing is
        ' stored or sent.
        If MessageBox.Show(langString(39), langString(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return Nothing
        Return slo
    End Function

    ' Keeps a client order (refused as a duplicate by its content), saves, monitors and logs it.
    Private Function addClientStopLimit(ByVal slo As StopLimitOrder, ByVal action As String) As Boolean
        Try
            ' The content check comes first. An equal psuedoHash makes Add throw, and the order is
            ' refused before it touches stopLimitOrdersCollection.
            stopLimitOrdersCheckUniqueCollection.Add(slo, slo.psuedoHash)
        Catch ex As ArgumentException
            duplicateRefused()
            Return False
        End Try
        stopLimitOrdersCollection.Add(slo, slo.generateKey)
        saveStopLimitOrders()
        ' Logged as "A" for advanced orders and "B" otherwise.
        addStopLimitLog(action, slo, If(slo.stopLimitOrderType = 1, "A", "B"))
        fgStopLimitRefresh()
        Return True
    End Function

    ' action: "REMOVE" or "SEND" (the order is sent first).
    Private Sub removeClientStopLimit(ByVal slo As StopLimitOrder, ByVal action As String)
        Try
            ' The content entry may be absent; its failure is ignored so that the rest of the
            ' removal still happens.
            stopLimitOrdersCheckUniqueCollection.Remove(slo.psuedoHash)
        Catch ex As Exception
        End Try
        stopLimitOrdersCollection.Remove(slo.generateKey)
        ' 0 means no OCO link, so there is nothing to unmap.
        If slo.OCORefNo <> 0 Then stopLimitOCORefNoMapping.Remove(CStr(slo.OCORefNo))
        ' Saved before sending, so a failure in sending leaves the order already gone from the
        ' stored list.
        saveStopLimitOrders()
        If action = "SEND" Then sendStopLimitOrder(slo, "NC")
        addStopLimitLog(action, slo, If(slo.stopLimitOrderType = 1, "A", "B"))
        ' Each distinct contract of the order is released once.
        removeUnusedContract(slo.conditionContract)
        If slo.orderContract <> slo.conditionContract Then removeUnusedContract(slo.orderContract)
        fgStopLimitRefresh()
    End Sub

    ' Places a server stop (InputStopOrder, then its condition) and reloads the server list.
    Private Sub addServerStop(ByVal slo As StopLimitOrder)
        ' Marked as a server stop and not kept in the client; it never enters the client
        ' collections.
        slo.ServerStopOrder = True
        slo.stopLimitStoredInClient = False
        Dim acc As AccountInformation = AccountInformation.getAccount(1, slo.account)
        Dim orderNo As Long = 0
        ' With no account found, orderNo stays 0 and only the warning follows. Otherwise the stop
        ' order is submitted with the account and AE codes, the order fields and the login
        ' credentials.
        If Not IsNothing(acc) Then orderNo = submitStopOrder(acc.accountCode, slo.orderContract, slo.orderBuySell, slo.orderPrice, slo.orderQuantity, acc.AECode, 1, loginAccount, modMainForm.password, 2, "NC")
        ' OrElse skips the condition request when the order was not accepted. Either failure shows
        ' message 107.
        If orderNo <= 0 OrElse submitMonitorStopOrder(orderNo, slo) <> "T" Then MessageBox.Show(langString(107), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' The server list is reloaded whether placement succeeded or failed.
        refreshServerStops()
    End Sub

    Private Sub refreshServerStops()
        Try
            ' Disabled while reloading. Finally enables it again even when the reload throws, and
            ' the exception still passes on to the caller's Catch.
            btnRefreshStopOrder.Enabled = False
            RecoverServerStopOrder()
            fgStopLimitRefresh()
        Finally
            btnRefreshStopOrder.Enabled = True
        End Try
    End Sub

    Private Sub btnStopLimit_BasicAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_BasicAdd.Click
        Try
            Dim slo As StopLimitOrder = readStopLimitOrder(txtStopLimit_BasicConditionContract, Nothing, cboStopLimit_BasicConditionType, txtStopLimit_BasicConditionPrice,
                cboStopLimit_BasicOrderAC, Nothing, txtStopLimit_BasicOrderMarkup, Nothing, txtStopLimit_BasicOrderQuantity, txtStopLimit_BasicOrderResponseTime)
            ' The contract is monitored only when the order was kept; a refused or duplicate order
            ' adds nothing.
            If Not IsNothing(slo) AndAlso addClientStopLimit(slo, "ADD") Then addMonitorContract(slo.conditionContract)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnStopLimit_BasicAdd_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnStopLimit_AdvancedAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_AdvancedAdd.Click
        Try
            Dim slo As StopLimitOrder = readStopLimitOrder(txtStopLimit_AdvancedConditionContract, cboStopLimit_AdvancedConditionPriceType, cboStopLimit_AdvancedConditionCompare, txtStopLimit_AdvancedConditionPrice,
                cboStopLimit_AdvancedOrderAC, txtStopLimit_AdvancedOrderContract, txtStopLimit_AdvancedOrderPrice, cboStopLimit_AdvancedOrderBuySell, txtStopLimit_AdvancedOrderQuantity, txtStopLimit_AdvancedOrderResponseTime)
            If IsNothing(slo) OrElse Not addClientStopLimit(slo, "ADD") Then Exit Sub
            addMonitorContract(slo.conditionContract)
            ' An advanced order may trade a different contract from its condition, so both
            ' contracts are monitored.
            If slo.orderContract <> slo.conditionContract Then addMonitorContract(slo.orderContract)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnStopLimit_AdvancedAdd_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnStopLimit_ServerBasicAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_ServerBasicAdd.Click
        Try
            Dim slo As StopLimitOrder = readStopLimitOrder(txtStopLimit_ServerBasicConditionContract, Nothing, cboStopLimit_ServerBasicConditionType, txtStopLimit_ServerBasicConditionPrice,
                cboStopLimit_ServerBasicOrderAC, Nothing, txtStopLimit_ServerBasicOrderMarkup, Nothing, txtStopLimit_ServerBasicOrderQuantity, Nothing)
            ' Built and checked the same way as client orders, but sent to the broker rather than
            ' kept in the client collections.
            If Not IsNothing(slo) Then addServerStop(slo)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnStopLimit_ServerBasicAdd_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnStopLimit_ServerAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_ServerAdd.Click
        Try
            Dim slo As StopLimitOrder = readStopLimitOrder(txtStopLimit_ServerConditionContract, cboStopLimit_ServerConditionPriceType, cboStopLimit_ServerConditionCompare, txtStopLimit_ServerConditionPrice,
                cboStopLimit_ServerOrderAC, txtStopLimit_ServerOrderContract, txtStopLimit_ServerOrderPrice, cboStopLimit_ServerOrderBuySell, txtStopLimit_ServerOrderQuantity, Nothing)
            If Not IsNothing(slo) Then addServerStop(slo)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnStopLimit_ServerAdd_Click", ex, "", "", False)
        End Try
    End Sub

    ' The selected row's order: client rows by generateKey, server rows ("S") by order number.
    Private Function selectedStopLimit() As StopLimitOrder
        Dim key As String = selectedKey(fgStopLimit)
        ' "S" in column 0 marks a server row, looked up in the server collection. With no
        ' selection the key is "" and the lookup below fails.
        Dim coll As Collection = If(key <> "" AndAlso fgStopLimit.get_TextMatrix(fgStopLimit.Row, 0) = "S", stopLimitServerOrdersCollection, stopLimitOrdersCollection)
        If Not isObjectContainedInCollection(coll, key) Then Return Nothing
        Return coll(key)
    End Function

    Private Sub btnStopLimit_Amend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_Amend.Click, fgStopLimit.DblClick
        Try
            Dim slo As StopLimitOrder = selectedStopLimit()
            If IsNothing(slo) Then Exit Sub
            ' Cleared before the change form opens; its result comes back through
            ' notifiedFromChangeStopLimitOrder.
            readyToCheckStopLimitCollection = False
            Dim frm As frmChangeStopLimitOrder = frmChangeStopLimitOrder.getInstance()
            frm.Owner = Me
            frm.whenThisFormClose = AddressOf notifiedFromChangeStopLimitOrder
            frm.Show()
            frm.initForm(slo)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnStopLimit_Amend_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnStopLimit_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_Remove.Click
        Try
            Dim slo As StopLimitOrder = selectedStopLimit()
            If IsNothing(slo) Then Exit Sub
            If MessageBox.Show(langString(39), langString(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            ' Removal uses the change form's callback, so server and client orders are each
            ' removed in their own way.
            notifiedFromChangeStopLimitOrder(slo, Nothing, frmChangeStopLimitOrder.REMOVEORDER)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnStopLimit_Remove_Click", ex, "", "", False)
        End Try
    End Sub

    ' Amend replaces the order (a server stop is withdrawn and placed again); Remove; Send (client).
    Private Sub notifiedFromChangeStopLimitOrder(ByVal oriOrder As StopLimitOrder, ByVal newOrder As StopLimitOrder, ByVal action As Integer)
        Try
            If oriOrder.ServerStopOrder Then
                ' A server order is withdrawn first; if that fails, a warning shows and the order
                ' stays as it was.
                If Not WithdrawMonitorStopOrder(CStr(oriOrder.Key_OrderNo), oriOrder) Then MessageBox.Show(langString(107), title, MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
                ' Amend places the new order, and placing it reloads the list; any other action
                ' only reloads.
                If action = frmChangeStopLimitOrder.AMENDORDER Then addServerStop(newOrder) Else refreshServerStops()
            ElseIf action = frmChangeStopLimitOrder.AMENDORDER Then
                Try
                    ' The original leaves both collections first, so an amended order equal in
                    ' content or key to the original is not refused against itself.
                    stopLimitOrdersCheckUniqueCollection.Remove(oriOrder.psuedoHash)
                Catch ex As Exception
                End Try
                stopLimitOrdersCollection.Remove(oriOrder.generateKey)
                ' When the new order is refused as a duplicate, the original is put back and
                ' logged as "ADD".
                If Not addClientStopLimit(newOrder, "AMEND") Then addClientStopLimit(oriOrder, "ADD")
            Else
                ' SENDORDER removes the client order and sends it; any other action just removes
                ' it.
                removeClientStopLimit(oriOrder, If(action = frmChangeStopLimitOrder.SENDORDER, "SEND", "REMOVE"))
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "notifiedFromChangeStopLimitOrder", ex, CStr(action), "", False)
        End Try
    End Sub

    Private Sub cboStopLimit_AdvancedConditionCompare_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStopLimit_AdvancedConditionCompare.SelectedIndexChanged
        Try
            ' Compare index 0 sets buy/sell index 1, and compare index 1 sets index 0. The
            ' Items.Count test keeps SelectedIndex from being set on an empty list.
            If Not isFormInitializing AndAlso cboStopLimit_AdvancedOrderBuySell.Items.Count > 0 Then cboStopLimit_AdvancedOrderBuySell.SelectedIndex = Math.Abs(cboStopLimit_AdvancedConditionCompare.SelectedIndex - 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboStopLimit_AdvancedConditionCompare_SelectedIndexChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnRefreshStopOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshStopOrder.Click
        Try
            refreshServerStops()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnRefreshStopOrder_Click", ex, "", "", False)
        End Try
    End Sub

    ' As txtOrder_AC_KeyPress: letters and digits in upper case; Enter swaps a nickname and refreshes.
    Private Sub TB_StopOrder_Acct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_StopOrder_Acct.KeyPress
        Try
            ' Keys other than letters, digits, Enter and Backspace are swallowed.
            If (Not (Char.IsLetterOrDigit(e.KeyChar)) And Not (isEnter(e.KeyChar))) And Not (isBackspace(e.KeyChar)) Then
                e.Handled = True
            ElseIf isEnter(e.KeyChar) Then
                Try
                    ' Text that is not a known nickname makes the lookup throw; the error is
                    ' ignored and the typed text stays.
                    TB_StopOrder_Acct.Text = AccountInformation.userNickNameCollection.Item(TB_StopOrder_Acct.Text).ToUpper
                Catch ex As Exception
                End Try
                TB_StopOrder_Acct.SelectAll()
                ' Enter reloads the server stop list for the account now in the box.
                refreshServerStops()
            ElseIf Char.IsLower(e.KeyChar) Then
                e.Handled = True
                ' A lower-case letter is swallowed and its upper-case form is inserted at the
                ' caret instead, replacing any selection.
                TB_StopOrder_Acct.SelectedText = Char.ToUpper(e.KeyChar)
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "TB_StopOrder_Acct_KeyPress", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Account combos and numeric boxes of both tabs"
    Private Sub cboALSO_AC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboALSO_ALAC.KeyPress, cboALSO_SOAC.KeyPress, cboStopLimit_AdvancedOrderAC.KeyPress, cboStopLimit_BasicOrderAC.KeyPress, cboStopLimit_ServerBasicOrderAC.KeyPress, cboStopLimit_ServerOrderAC.KeyPress
        Try
            Dim cbo As ComboBox = sender
            advancedUpdateComboBox(cbo, e, 11)
            If isEnter(e.KeyChar) Then
                Try
                    ' On Enter, a nickname is replaced by its account in upper case. An unknown
                    ' name throws, which is ignored, and the text stays.
                    cbo.Text = CStr(AccountInformation.userNickNameCollection(cbo.Text).ToUpper)
                Catch ex As Exception
                End Try
                cbo.SelectAll()
            End If
            ' KeyPress runs before the typed character reaches the box, so this shows the account
            ' for the text as it stood before the key. cboALSO_AC_TextChanged follows with the new
            ' text.
            changeDisplayAccount(cbo.Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboALSO_AC_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboALSO_AC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboALSO_ALAC.TextChanged, cboALSO_SOAC.TextChanged, cboStopLimit_AdvancedOrderAC.TextChanged, cboStopLimit_BasicOrderAC.TextChanged, cboStopLimit_ServerBasicOrderAC.TextChanged, cboStopLimit_ServerOrderAC.TextChanged,
            cboALSO_ALAC.SelectedIndexChanged, cboALSO_SOAC.SelectedIndexChanged, cboStopLimit_AdvancedOrderAC.SelectedIndexChanged, cboStopLimit_BasicOrderAC.SelectedIndexChanged
        Try
            ' Each text change or list pick shows the account for the new text.
            changeDisplayAccount(CType(sender, ComboBox).Text)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboALSO_AC_TextChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtALSO_Contract_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtALSO_ALContract.KeyPress, txtALSO_SOContract.KeyPress, txtStopLimit_AdvancedConditionContract.KeyPress, txtStopLimit_AdvancedOrderContract.KeyPress,
            txtStopLimit_BasicConditionContract.KeyPress, txtStopLimit_ServerBasicConditionContract.KeyPress, txtStopLimit_ServerConditionContract.KeyPress, txtStopLimit_ServerOrderContract.KeyPress
        Try
            ' Contract boxes use the same filter call and arguments as the login box in frmLogin.
            advancedUpdateTextBoxwWithPlusMinus(CType(sender, TextBox), e, 11, 23, 0)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtALSO_Contract_KeyPress", ex, "", "", False)
        End Try
    End Sub

    ' The step of a box: 1 with no contract box or a "/" spread in the stored-order price; else
    ' 1, 0.01 or the FF spread by the contract's trade type (0: an unknown type, left alone).
    Private Function numBoxStep(ByVal entry() As Object, ByRef acceptedInput As Integer, ByRef range As Integer) As Double
        Dim contract As TextBox = entry(1)
        ' acceptedInput stays 1 unless a decimal-step type sets it to 2, and range keeps the
        ' caller's value unless the spread case sets it to 23.
        acceptedInput = 1
        ' Quantity and response-time boxes have no contract box and step by 1.
        If IsNothing(contract) Then Return 1
        ' InStr > 1 requires the "/" to come after the first character. The stored-order price
        ' then steps by 1 with range 23, whatever the trade type.
        If entry(0) Is txtALSO_SOPrice AndAlso InStr(contract.Text, "/") > 1 Then range = 23 : Return 1
        ' Type 1 steps by 1, type 3 by 0.01, and type 10 by getFFSpread of the contract.
        Select Case ContractInformation.getContractTradeType(contract.Text)
            Case 1 : Return 1
            Case 3 : acceptedInput = 2 : Return 0.01
            Case 10 : acceptedInput = 2 : Return getFFSpread(contract.Text)
        End Select
        ' 0 for any other type, including an empty or unknown contract; the callers then leave the
        ' input alone.
        Return 0
    End Function

    Private Sub numBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtALSO_ALPrice.KeyPress, txtALSO_SOPrice.KeyPress, txtALSO_SOQuantity.KeyPress,
            txtStopLimit_AdvancedConditionPrice.KeyPress, txtStopLimit_AdvancedOrderPrice.KeyPress, txtStopLimit_AdvancedOrderQuantity.KeyPress, txtStopLimit_AdvancedOrderResponseTime.KeyPress,
            txtStopLimit_BasicConditionPrice.KeyPress, txtStopLimit_BasicOrderMarkup.KeyPress, txtStopLimit_BasicOrderQuantity.KeyPress, txtStopLimit_BasicOrderResponseTime.KeyPress,
            txtStopLimit_ServerBasicConditionPrice.KeyPress, txtStopLimit_ServerBasicOrderMarkup.KeyPress, txtStopLimit_ServerBasicOrderQuantity.KeyPress,
            txtStopLimit_ServerConditionPrice.KeyPress, txtStopLimit_ServerOrderPrice.KeyPress, txtStopLimit_ServerOrderQuantity.KeyPress
        Try
            ' Found by sender, which the Load table registered for every box wired to this
            ' handler.
            Dim entry() As Object = numBoxes(sender)
            Dim acceptedInput As Integer, range As Integer = entry(2)
            Dim stepSize As Double = numBoxStep(entry, acceptedInput, range)
            ' With a step of 0 the key is left to the box's default handling.
            If stepSize > 0 Then advancedUpdateTextBoxwWithPlusMinus(CType(sender, TextBox), e, acceptedInput, range, stepSize)
        Catch ex As Exception
            writeErrorLog("frmMain", "numBox_KeyPress", ex, CType(sender, Control).Name, "", False)
        End Try
    End Sub

    Private Sub numBox_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtALSO_ALPrice.MouseWheel, txtALSO_SOPrice.MouseWheel, txtALSO_SOQuantity.MouseWheel,
            txtStopLimit_AdvancedConditionPrice.MouseWheel, txtStopLimit_AdvancedOrderPrice.MouseWheel, txtStopLimit_AdvancedOrderQuantity.MouseWheel, txtStopLimit_AdvancedOrderResponseTime.MouseWheel,
            txtStopLimit_BasicConditionPrice.MouseWheel, txtStopLimit_BasicOrderMarkup.MouseWheel, txtStopLimit_BasicOrderQuantity.MouseWheel, txtStopLimit_BasicOrderResponseTime.MouseWheel,
            txtStopLimit_ServerBasicConditionPrice.MouseWheel, txtStopLimit_ServerBasicOrderMarkup.MouseWheel, txtStopLimit_ServerBasicOrderQuantity.MouseWheel,
            txtStopLimit_ServerConditionPrice.MouseWheel, txtStopLimit_ServerOrderPrice.MouseWheel, txtStopLimit_ServerOrderQuantity.MouseWheel
        Try
            ' The wheel does nothing while enabledMouseWheel is off.
            If Not enabledMouseWheel Then Exit Sub
            Dim entry() As Object = numBoxes(sender)
            ' The wheel uses entry(3); keys and the bar use entry(2).
            Dim acceptedInput As Integer, range As Integer = entry(3)
            Dim stepSize As Double = numBoxStep(entry, acceptedInput, range)
            If stepSize > 0 Then updateTextBoxByWheel(CType(sender, TextBox), e, range, stepSize)
        Catch ex As Exception
            writeErrorLog("frmMain", "numBox_MouseWheel", ex, CType(sender, Control).Name, "", False)
        End Try
    End Sub

    Private Sub numBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarALSO_ALPrice.Scroll, VScrollBarALSO_SOPrice.Scroll, VScrollBarALSO_SOQuantity.Scroll,
            VScrollBarStopLimit_AdvancedConditionPrice.Scroll, VScrollBarStopLimit_AdvancedOrderPrice.Scroll, VScrollBarStopLimit_AdvancedOrderQuantity.Scroll, VScrollBarStopLimit_AdvancedOrderResponseTime.Scroll,
            VScrollBarStopLimit_BasicConditionPrice.Scroll, VScrollBarStopLimit_BasicOrderMarkup.Scroll, VScrollBarStopLimit_BasicOrderQuantity.Scroll, VScrollBarStopLimit_BasicOrderResponseTime.Scroll,
            VScrollBarStopLimit_ServerBasicOrderMarkup.Scroll, VScrollBarStopLimit_ServerBasicOrderQuantity.Scroll
        Try
            Dim entry() As Object = numBoxes(sender)
            Dim acceptedInput As Integer, range As Integer = entry(2)
            Dim stepSize As Double = numBoxStep(entry, acceptedInput, range)
            ' The bar's entry gives back its box in entry(0), which the scroll event updates.
            If stepSize > 0 Then updateTextBoxByScrollBar(entry(0), sender, e, range, stepSize)
        Catch ex As Exception
            writeErrorLog("frmMain", "numBar_Scroll", ex, CType(sender, Control).Name, "", False)
        End Try
    End Sub
#End Region

End Class
