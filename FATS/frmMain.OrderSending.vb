' Sends, amends and withdraws futures orders of two kinds, "L" and "F", and handles the
' order-entry and order-list controls of the main form. A buy click builds an Order from the entry
' fields, can run a duplicate check and a confirmation form, and then calls sendOrder. sendOrder
' routes by futuresType to submitOrder or submitOrderFF. amendOrder either reduces an order in
' place or pulls the whole order and queues a replacement Order; for "F" it pulls through
' withdrawOrder. sendOrder, amendOrder and withdrawOrder each start with the same
' userType/programMode gate and read shared form state such as loginAccount, FFEnabled and
' isFFTradable.
Imports System.Data.SqlClient
Imports System.Web.Services.Protocols

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when submitOrder returns True or submitOrderFF returns a value above zero.
    ''' Every other path ends False, mostly after a warning message. An "F" account that cannot be
    ''' found leaves silently through Exit Function with the default False, and an exception is
    ''' logged and also gives False.
    ''' </summary>
    Public Function sendOrder(ByVal reinput As Boolean, ByVal sndOrder As Order, ByVal inputSource As String) As Boolean
        Try

            ' Two combinations are refused before any account lookup: userType 0 in any mode
            ' except "H", and userType 2 in mode "I". amendOrder and withdrawOrder repeat the same
            ' gate.
            If (userType = 0 And programMode <> "H") Then
                MessageBox.Show(langString(480), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If (userType = 2 And programMode = "I") Then
                MessageBox.Show(langString(481), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' "L" orders always look the account up with kind 1. Sending needs both isLFTradable
            ' and a found account; otherwise message 14 is shown.
            If sndOrder.futuresType = "L" Then
                Dim acc As AccountInformation
                acc = AccountInformation.getAccount(1, sndOrder.accountNo)

                If (isLFTradable = True And Not IsNothing(acc)) Then
                    ' The account and AE codes sent come from the looked-up AccountInformation,
                    ' not from the raw accountNo typed on the order.
                    If submitOrder(reinput, acc.accountCode, sndOrder.contractCode, sndOrder.buy, sndOrder.price, sndOrder.orderQuantity, acc.AECode, 1, loginAccount, modMainForm.password, sndOrder.orderType, inputSource) Then
                        Return True
                    Else
                        sendOrder = False
                        MessageBox.Show(Me, langString(107), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    sendOrder = False
                    MessageBox.Show(Me, langString(14), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf sndOrder.futuresType = "F" Then
                Dim accFF As AccountInformation
                ' An FF-style account name is looked up with kind 2 and any other name with kind
                ' 1. A local account can therefore still send an "F" order, provided it carries an
                ' accountCodeFF (checked below).
                If AccountInformation.isAccountNameKindOfFF(sndOrder.accountNo) Then
                    accFF = AccountInformation.getAccount(2, sndOrder.accountNo)
                Else
                    accFF = AccountInformation.getAccount(1, sndOrder.accountNo)
                End If

                ' Unlike the "L" branch, a missing account gives no message here.
                If IsNothing(accFF) Then
                    Exit Function
                ElseIf isFFTradable = False Or FFEnabled = False Then
                    MessageBox.Show(Me, langString(767), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                ElseIf accFF.accountCodeFF = "" Then
                    ' The message template has placeholders XXXXXX and YYYYYY, filled with the
                    ' account name and account code.
                    MessageBox.Show(Me, langString(760).Replace("XXXXXX", accFF.name).Replace("YYYYYY", accFF.accountCode), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    ' The same price is passed in both price positions, and success is any result
                    ' greater than zero.
                    If submitOrderFF(accFF.accountCodeFF, sndOrder.contractCode, sndOrder.orderType, sndOrder.buy, sndOrder.price, sndOrder.price, sndOrder.orderQuantity, accFF.AECode) > 0 Then
                        Return True
                    Else
                        sendOrder = False
                        MessageBox.Show(Me, langString(107), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                ' Reached only after a failed submitOrderFF, because every other "F" branch has
                ' already returned.
                Return False
            Else
                sendOrder = False
                MessageBox.Show(Me, langString(14), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            sendOrder = False
            Call writeErrorLog("frmMain", "sendOrder", ex, "", "", True)
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 on success and -1 on a refused or failed amend. A futuresType other than "L" or
    ''' "F" falls through and returns the Integer default 0. For "L", an unchanged price with a
    ''' smaller quantity reduces the live order; for example, 10 to 6 reduces by 4 and places no new
    ''' order. A changed price pulls the whole original and queues a replacement. For "F", any
    ''' change withdraws the full original and queues a replacement.
    ''' </summary>
    Private Function amendOrder(ByVal accountCode As String, ByVal contract As String, ByVal originalBuySell As Integer, ByVal originalOrderType As Integer, ByVal futuresType As String, ByVal orderNo As Integer, ByVal originalQuantity As Integer, ByVal newQuantity As Integer, ByVal originalPrice As Double, ByVal newPrice As Double) As Integer
        'return -1 > error, 1 > completed
        Try
            Dim rmWebService As RM_FATS.RMService
            If userType = 0 And programMode <> "H" Then
                MessageBox.Show(langString(480), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            ElseIf userType = 2 And programMode = "I" Then
                MessageBox.Show(langString(481), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            End If

            If futuresType = "L" Then
                ' With the price unchanged, only a quantity decrease is allowed. Equal quantities
                ' and increases (message 103) are refused.
                If (originalPrice = newPrice) Then
                    If (originalQuantity = newQuantity) Then
                        MessageBox.Show("At least one of the price or the quantity should be changed", title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return -1
                    ElseIf originalQuantity > newQuantity Then
                        rmWebService = modConnector_LF.getInstance()
                        ' A ReduceOrder result of 0 means failure. The amount passed is the
                        ' difference, so the order stays live with the new quantity.
                        If rmWebService.ReduceOrder(orderNo, originalQuantity - newQuantity, loginAccount) = 0 Then
                            MessageBox.Show(langString(102), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return -1
                        Else
                            Return 1
                        End If
                    Else
                        MessageBox.Show(langString(103), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return -1
                    End If
                Else
                    rmWebService = modConnector_LF.getInstance()
                    ' A price change reduces by the full original quantity, removing the order
                    ' before the replacement is queued under the old order number.
                    If rmWebService.ReduceOrder(orderNo, originalQuantity, loginAccount) = 0 Then
                        MessageBox.Show(langString(102), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return -1
                    Else
                        ' If the old order is linked to an OCO item, the item is pointed at the
                        ' replacement: its ref no and filled quantity are reset to 0 and its
                        ' status set to "P". The OCO grid is refreshed, and the link keyed by the
                        ' old order number is then dropped.
                        Dim ocoItem As OCO
                        Try
                            ocoItem = CType(OCOOrderNoMapping(CStr(orderNo)), OCO)
                            If Not IsNothing(ocoItem) Then
                                ocoItem.MORefNo = 0
                                ocoItem.status = "P"
                                ocoItem.MOPrice = newPrice
                                ocoItem.MOOrderQty = newQuantity
                                ocoItem.MOFilledQty = 0
                                fgFuncKey_OCORefresh()
                            End If

                            OCOOrderNoMapping.Remove(CStr(orderNo))
                        Catch ex As Exception
                        End Try


                        Dim sndOrder As Order = New Order
                        With sndOrder
                            .accountNo = accountCode
                            .contractCode = contract
                            .futuresType = futuresType
                            ' A type 3 order whose original price was 0 keeps price 0; every other
                            ' case takes newPrice. For example, type 3 at 0 changed to 105 stays
                            ' price 0 with type 3, while type 3 at 100 changed to 105 gets price
                            ' 105.
                            If originalOrderType = 3 Then
                                If originalPrice <> 0 Then
                                    .price = newPrice
                                Else
                                    .price = 0
                                End If
                            Else
                                .price = newPrice
                            End If
                            .orderQuantity = newQuantity
                            .buy = originalBuySell
                            .referenceNo = orderNo
                            ' Any positive price makes the replacement type 2; a zero price keeps
                            ' the original type.
                            If .price > 0 Then
                                .orderType = 2
                            Else
                                .orderType = originalOrderType
                            End If
                            ' The replacement is marked as not yet sent and stamped with the
                            ' current time. It is then stored in Order.amendCollection keyed by
                            ' the old order number.
                            .send = False
                            .placeTime = Now
                            Order.amendCollection.Add(sndOrder, sndOrder.referenceNo, Nothing, Nothing)
                        End With

                        Return 1
                    End If
                End If
            ElseIf futuresType = "F" Then
                ' Unlike "L", an "F" decrease with the same price still goes through a full
                ' withdraw and replacement. Only quantity increases and no-change amends are
                ' refused.
                If (originalPrice = newPrice) And (originalQuantity = newQuantity) Then
                    MessageBox.Show("At least one of the price or the quantity should be changed", title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return -1
                ElseIf (originalQuantity < newQuantity) Then
                    MessageBox.Show(langString(103), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return -1
                ElseIf withdrawOrder(loginAccount, futuresType, orderNo, originalQuantity) = -1 Then
                    MessageBox.Show(langString(102), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return -1
                Else
                    Dim sndOrder As Order = New Order
                    With sndOrder
                        .accountNo = accountCode
                        .contractCode = contract
                        .futuresType = futuresType
                        ' Same price and order type rules as the "L" replacement above.
                        If originalOrderType = 3 Then
                            If originalPrice <> 0 Then
                                .price = newPrice
                            Else
                                .price = 0
                            End If
                        Else
                            .price = newPrice
                        End If
                        .orderQuantity = newQuantity
                        .buy = originalBuySell
                        .referenceNo = orderNo
                        If .price > 0 Then
                            .orderType = 2
                        Else
                            .orderType = originalOrderType
                        End If
                        .send = False
                        .placeTime = Now

                        ' "F" replacements go through Order.addOrderToCollections instead of
                        ' amendCollection.
                        Call Order.addOrderToCollections(futuresType, sndOrder, sndOrder.referenceNo, 5)
                    End With
                    Return 1
                End If
            End If
        Catch ex As Exception
            amendOrder = -1
            Call writeErrorLog("frmMain", "amendOrder", ex, "", "", True)
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 or -1 for "L". For "F" it returns whatever withdrawOrderFF gives back, and any
    ''' other futuresType returns the default 0.
    ''' </summary>
    Private Function withdrawOrder(ByVal accountCode As String, ByVal futuresType As String, ByVal orderNo As Integer, ByVal quantity As Integer) As Integer
        'return -1 > error, 1 > completed
        Try
            If userType = 0 And programMode <> "H" Then
                MessageBox.Show(langString(480), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            ElseIf userType = 2 And programMode = "I" Then
                MessageBox.Show(langString(481), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            End If
            If futuresType = "L" Then
                Dim rmWebService As RM_FATS.RMService = modConnector_LF.getInstance()
                'use reduce order for staff when withdraw 
                If (rmWebService.ReduceOrder(orderNo, quantity, loginAccount) = 0) Then
                    ' As in amendOrder, a ReduceOrder result of 0 is treated as failure.
                    Return -1
                Else
                    Return 1
                End If
            ElseIf futuresType = "F" Then
                Return withdrawOrderFF(orderNo)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmMain", "withdrawOrder", ex, "", "", True)
            Return -1
        End Try
    End Function

#Region "Control Events - Ultra"

    Private Sub AxSSTabOrder_NotDone_ClickEvent(ByVal sender As System.Object, ByVal e As AxTabDlg.DSSTabCtlEvents_ClickEvent) Handles AxSSTabOrder_NotDone.ClickEvent
        ' Clicking the tab that is already selected does nothing, which avoids a needless grid
        ' refresh.
        If e.previousTab = AxSSTabOrder_NotDone.Tab Then
            Exit Sub
        End If

        ' Each tab refreshes only its own grid through one flag of fgOrderRefreshMain and hides
        ' its own notify panel. Tabs 0 and 1 share button text 415 and tab 2 uses 416, and Pull
        ' All is enabled only on tab 0.
        If AxSSTabOrder_NotDone.Tab = 0 Then
            fgOrderRefreshMain(True, False, False, False)
            btnOrder.Text = langString(415)
            panelOrder_NotifyOutstanding.Visible = False
            btnOrder_PullAll.Enabled = True

        ElseIf AxSSTabOrder_NotDone.Tab = 1 Then
            fgOrderRefreshMain(False, True, False, False)
            btnOrder.Text = langString(415)
            panelOrder_NotifyPending.Visible = False
            btnOrder_PullAll.Enabled = False

        ElseIf AxSSTabOrder_NotDone.Tab = 2 Then
            fgOrderRefreshMain(False, False, True, False)
            btnOrder.Text = langString(416)
            panelOrder_NotifyApproval.Visible = False
            btnOrder_PullAll.Enabled = False
        End If
    End Sub

    Private Sub btnEnterOrder_Recover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterOrder_Recover.Click
        Try
            ' Nothing happens unless the user answers Yes. The accounts are reloaded before
            ' recovery so that the recovered orders can be matched to current accounts.
            If MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Call getAccounts()

                ' The grids are refreshed only when recoverAllOrder reports success. The FF grids
                ' are refreshed only when FF is both enabled and tradable.
                If recoverAllOrder() Then
                    fgOrderRefreshMain(True, True, True, True)
                    If FFEnabled = True And isFFTradable = True Then
                        fgOrderRefreshMainFF(True, True, True)
                    End If
                    ' The foreign-tab branch runs only when tab index 0 is selected; otherwise the
                    ' local tab image is set.
                    If (Me.tabOrderType.SelectedIndex <> 0) Then
                        tabOrderType_Local.ImageIndex = 3
                        tabOrderTypeRefresh()
                    ElseIf (Me.tabOrderType.SelectedIndex <> 1) Then      'not to compare fgOrderType_Foreign as it would trigger dock controller resize when FF market is not available
                        If FFEnabled = True And isFFTradable = True Then
                            tabOrderType_Foreign.ImageIndex = 4
                            tabOrderTypeRefresh()
                        End If
                    End If
                    fgFuncKey_OCORefresh()
                    fgStopLimitRefresh()
                End If

                ' After a Yes, this message is shown whether recovery succeeded or not.
                MessageBox.Show(langString(199), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Call writeErrorLog("frmMain", "recoverOrder", ex, "", "", False)
            MessageBox.Show("Recover Order Fail", title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Runs on every path, including No, so the recovering label is always hidden and the
            ' button re-enabled.
            lblRecoveringOrder.Visible = False
            btnEnterOrder_Recover.Enabled = True
        End Try
    End Sub

#End Region

#Region "New Control Events"

    Private Sub chkOrder_AC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrder_AC.CheckedChanged
        ' The account filter and the my-orders filter both refresh the first, second and fourth
        ' order views.
        fgOrderRefreshMain(True, True, False, True)
    End Sub

    Private Sub chkOrder_MyOrderOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrder_MyOrderOnly.CheckedChanged
        fgOrderRefreshMain(True, True, False, True)
    End Sub

    Private Sub chkOrder_DoneOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrder_DoneOnly.CheckedChanged
        ' The done-only filter refreshes only the fourth view.
        fgOrderRefreshMain(False, False, False, True)
    End Sub

    Private Sub txtOrder_AC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOrder_AC.KeyPress
        Try
            ' Only letters, digits, Enter and Backspace are accepted; every other key is
            ' swallowed.
            If (Not (Char.IsLetterOrDigit(e.KeyChar)) And Not (isEnter(e.KeyChar))) And Not (isBackspace(e.KeyChar)) Then
                e.Handled = True

            ElseIf isEnter(e.KeyChar) Then
                ' On Enter, the text is treated as a nickname and replaced by its upper-cased
                ' entry from userNickNameCollection. If the lookup throws, the text stays as
                ' typed.
                Try
                    txtOrder_AC.Text = AccountInformation.userNickNameCollection.Item(txtOrder_AC.Text).ToUpper
                Catch ex As Exception
                End Try
                ' Selecting the text lets the next entry overwrite it, and the refresh applies the
                ' filter.
                txtOrder_AC.SelectAll()
                fgOrderRefreshMain(False, False, False, True)

            ElseIf Char.IsLower(e.KeyChar) Then
                e.Handled = True
                txtOrder_AC.SelectedText = Char.ToUpper(e.KeyChar)
            End If

        Catch ex As Exception
            Call writeErrorLog("frmMain", "txtOrder_AC_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtOrder_AC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrder_AC.GotFocus
        txtOrder_AC.SelectAll()
    End Sub

    Private Sub txtOrder_AC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrder_AC.TextChanged

    End Sub

    Private Sub txtOrder_AC_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrder_AC.DoubleClick
        ' Double-clicking the filter box swaps it and its checkbox for the count label;
        ' double-clicking the label swaps them back.
        If txtOrder_AC.Visible = True Then
            txtOrder_AC.Visible = False
            chkOrder_AC.Visible = False
            lblOrder_Count.Visible = True
        End If
    End Sub

    Private Sub lblOrder_Count_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOrder_Count.DoubleClick
        If txtOrder_AC.Visible = False Then
            txtOrder_AC.Visible = True
            chkOrder_AC.Visible = True
            lblOrder_Count.Visible = False
        End If
    End Sub

#End Region

    Private Sub btnOrder_Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrder_Print.Click
        Try
            'print report
            Dim frmPrint As frmPrint = frmPrint.getInstance
            frmPrint.Owner = Me
            frmPrint.whenThisFormClose = AddressOf notifiedFromPrint
            frmPrint.printInitiator = printFromLocalFutures
            frmPrint.TopMost = True
            frmPrint.Show()
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnOrder_Print_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub changeDisplayContract(ByVal contractName As String)
        Try
            ' A trade type 10 contract is shown under its FF contract name, obtained from
            ' getFFContract. Every contract box then gets the same text.
            If ContractInformation.getContractTradeType(contractName) = 10 Then
                contractName = ContractInformation.getFFContract(contractName)
            End If

            txtEnterOrder_ID.Text = contractName
            txtCode.Text = contractName
            txtALSO_ALContract.Text = contractName
            txtALSO_SOContract.Text = contractName
            txtStopLimit_BasicConditionContract.Text = contractName
            txtStopLimit_AdvancedConditionContract.Text = contractName
            txtStopLimit_AdvancedOrderContract.Text = contractName
            txtStopLimit_ServerBasicConditionContract.Text = contractName
        Catch ex As Exception
            Call writeErrorLog("frmMain", "changeDisplayContract", ex, contractName, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Copies one account into every account box and shows the client name, using "  ---" when
    ''' getClientName gives an empty string.
    ''' </summary>
    Public Sub changeDisplayAccount(ByRef account As String)
        Try
            cboEnterOrder_AC.Text = account

            cboMarketData_AvgAC.Text = account
            cboALSO_SOAC.Text = account
            cboALSO_ALAC.Text = account
            cboStopLimit_BasicOrderAC.Text = account
            cboStopLimit_AdvancedOrderAC.Text = account
            cboStopLimit_ServerBasicOrderAC.Text = account
            cboStopLimit_ServerOrderAC.Text = account
            cboFFP_AvgAC.Text = account

            Dim clName As String
            clName = AccountInformation.getClientName(account)
            If clName = "" Then
                lblName.Text = "  ---"
            Else
                lblName.Text = clName
            End If

            ' The FF colour is set only when FF is enabled and tradable. Otherwise the label
            ' colours are left as they are.
            If FFEnabled = True And isFFTradable = True Then
                If AccountInformation.isAccountNameKindOfFF(account) = True Then
                    lblEnterOrder_FFIndicator.BackColor = constForeignFuturesColor
                    lblEnterOrder_AC.BackColor = constForeignFuturesColor
                    lblFFP_FFIndicator.BackColor = constForeignFuturesColor
                    lblFFP_AvgAC.BackColor = constForeignFuturesColor
                Else
                    lblEnterOrder_FFIndicator.BackColor = System.Windows.Forms.Control.DefaultBackColor
                    lblEnterOrder_AC.BackColor = System.Windows.Forms.Control.DefaultBackColor
                    lblFFP_FFIndicator.BackColor = System.Windows.Forms.Control.DefaultBackColor
                    lblFFP_AvgAC.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If
            End If
        Catch ex As Exception
            Call writeErrorLog("frmMain", "changeDisplayAccount", ex, account, "", False)
        End Try
    End Sub

    Private Sub btnEnterOrder_SearchAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterOrder_SearchAccount.Click
        ' The search form is a shared instance. On close it calls notifiedFromSearchAccount, and
        ' the initiator tells the callback that the request came from order entry.
        Dim searchAccForm As frmSearchAccount = frmSearchAccount.getInstance
        searchAccForm.TopMost = True
        searchAccForm.whenThisFormClose = AddressOf notifiedFromSearchAccount
        searchAccForm.initiator = searchFromEnterOrder

        searchAccForm.Show()
    End Sub

    Private Sub btnEnterOrder_SearchID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterOrder_SearchID.Click
        ' Same pattern as the account search, with notifiedFromSearchContract as the callback.
        Dim searchForm As frmSearchContract = frmSearchContract.getInstance
        searchForm.TopMost = True
        searchForm.whenThisFormClose = AddressOf notifiedFromSearchContract
        searchForm.initiator = searchFromEnterOrder

        searchForm.Show()
    End Sub

    Private Sub btnEnterOrder_Buy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterOrder_Buy.Click
        Try
            Dim sndOrder As Order = New Order
            Dim sndContractMarket As String = ""
            Dim sndContractType As Integer
            ' Nothing is built or sent unless checkEnterOrder passes.
            If checkEnterOrder() Then     'check all old information in check order
                With sndOrder
                    sndContractType = ContractInformation.getContractTradeType(txtEnterOrder_ID.Text)
                    ' Types 1 and 3 both become "L" orders and differ only in the market passed to
                    ' the confirmation form ("" versus "SF"). The AO box picks order type 3 over
                    ' 2.
                    If sndContractType = 1 Then
                        .contractCode = txtEnterOrder_ID.Text
                        If chkEnterOrder_AO.Checked = True Then
                            .orderType = 3
                        Else
                            .orderType = 2
                        End If
                        .futuresType = "L"
                        .accountNo = cboEnterOrder_AC.Text
                        sndContractMarket = ""
                    ElseIf sndContractType = 3 Then
                        .contractCode = txtEnterOrder_ID.Text
                        If chkEnterOrder_AO.Checked = True Then
                            .orderType = 3
                        Else
                            .orderType = 2
                        End If
                        .futuresType = "L"
                        .accountNo = cboEnterOrder_AC.Text
                        sndContractMarket = "SF"
                    ElseIf sndContractType = 10 Then
                        ' A type 10 contract needs FF enabled and tradable; otherwise message 7 is
                        ' shown and nothing is sent.
                        If FFEnabled = False Or isFFTradable = False Then
                            MessageBox.Show(langString(7), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If

                        .futuresType = "F"
                        .contractCode = txtEnterOrder_ID.Text
                        ' "F" orders are always type 2. A non-FF account name is swapped for
                        ' getAppropriateFFAccountName's result.
                        .orderType = 2
                        If AccountInformation.isAccountNameKindOfFF(cboEnterOrder_AC.Text) Then
                            .accountNo = cboEnterOrder_AC.Text
                        Else
                            .accountNo = AccountInformation.getAppropriateFFAccountName(cboEnterOrder_AC.Text)
                        End If

                        Try
                            ' A contract missing from FFContractToMarketMapping, or any failed
                            ' conversion, gives an empty market.
                            sndContractMarket = CStr(FFContractToMarketMapping(.contractCode))
                        Catch ex As Exception
                            sndContractMarket = ""
                        End Try
                    End If

                    ' A buy is coded as 1. Non-numeric price or quantity text throws here and is
                    ' caught and logged by the outer handler.
                    .buy = 1       'buy
                    .price = CDbl(txtEnterOrder_Price.Text)
                    .orderQuantity = CInt(txtEnterOrder_Quantity.Text)
                End With

                If orderRequireCheckDuplicate Then
                    ' The duplicate check uses the account as typed, upper-cased, rather than the
                    ' mapped FF account name. Price is passed as Decimal and quantity as Long.
                    If Order.checkDuplicateOrder(UCase(cboEnterOrder_AC.Text), txtEnterOrder_ID.Text, 1, CDec(txtEnterOrder_Price.Text), CLng(txtEnterOrder_Quantity.Text)) Then
                        Dim duplicateOrderWarning As frmOrderDuplicateWarning = New frmOrderDuplicateWarning
                        duplicateOrderWarning.setDuplicateMessage(Order.createDuplicatedOrderMessage(UCase(cboEnterOrder_AC.Text), txtEnterOrder_ID.Text, 1, CDec(txtEnterOrder_Price.Text), CLng(txtEnterOrder_Quantity.Text)))
                        Dim duplicateOrderResult As DialogResult = duplicateOrderWarning.ShowDialog(Me)
                        ' Only an explicit Yes in the warning dialog lets the order continue.
                        If duplicateOrderResult <> Windows.Forms.DialogResult.Yes Then
                            Exit Sub
                        End If
                    End If
                End If

                If orderRequireConfirmation = True Then
                    ' The confirmation form is non-modal, so sending happens later in
                    ' notifiedFromOrderConfirmation rather than here.
                    Dim frm As frmOrderConfirmation = frmOrderConfirmation.getInstance
                    frm.whenThisFormClose = AddressOf notifiedFromOrderConfirmation
                    frm.initForm(sndOrder, sndContractType, sndContractMarket)
                    frm.Show()
                    frm.BringToFront()
                    frm.TopMost = True
                Else
                    ' Without confirmation the order is sent at once, with reinput False and input
                    ' source "NC".
                    sendOrder(False, sndOrder, "NC")
                End If
            End If

        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnEnterOrder_Buy_Click", ex, "", "", True)
        End Try
    End Sub

End Class
