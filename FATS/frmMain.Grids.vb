Option Strict Off
Option Explicit On
Imports VSFlex7N

' The grid-filling routines of frmMain, and the layouts (columns, fixed rows, headers, tab captions) of its grids and tab strips.
' Routines reached from the feed or the order-message thread re-enter themselves on the UI thread.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' fgMarketData columns (header row 0, col 0 = contract). "Calc. " rows reuse cols 4/5/6 for the
    ' theoretical bid/ask and the contribution (written only on those rows).
    Private Const idCol_OpenPrice As Integer = 1
    Private Const idCol_HighPrice As Integer = 2
    Private Const idCol_LowPrice As Integer = 3
    Private Const idCol_BestBidPrice As Integer = 4
    Private Const idCol_BestAskPrice As Integer = 5
    Private Const idCol_LastTradePrice As Integer = 6
    ''' <summary>
    ''' The theoretical bid, the theoretical ask and the contribution share columns 4, 5 and 6 with
    ''' best bid, best ask and last, so code writing those columns must check whether the row is a
    ''' "Calc. " row.
    ''' </summary>
    Private Const idCol_TheoBPrice As Integer = 4
    Private Const idCol_TheoAPrice As Integer = 5
    Private Const idCol_ContPrice As Integer = 6
    Private Const idCol_ChangePrice As Integer = 7
    Private Const idCol_ChangePriceFuture As Integer = 8
    Private Const idCol_Volume As Integer = 9
    Private Const idCol_vhclose As Integer = 10
    Private Const idCol_QuoteTime As Integer = 11
    Private Const idCol_FDASStatus As Integer = 12
    ''' <summary>
    ''' There are 13 headers for columns 0..12, matching the idCol_ constants up to
    ''' idCol_FDASStatus.
    ''' </summary>
    Private Const hdrMarketData As String = "Code|Open|High|Low|Bid|Ask|Last|Change|Premium|Volume|Prev Close|Time|Status"

    ' fgFF_Price: the FF field id shown in each column (col 14 holds the request key).
    Private ReadOnly ffFids() As Integer = {-1, -1, 15, 5, 6, 16, 9, 11, 13, 7, 8, 51, 47, 1}

#Region "Layouts"
    ' Columns, fixed rows, headers and tab captions of frmMain's grids and tab strips.
    Private Sub initGridLayouts()
        Try
            ' Nine separators give 10 untitled columns (bid 5..1, ask 1..5) in 2 rows with no
            ' fixed row: row 0 holds prices and row 1 holds quantities.
            layGrid(fgBidAndAsk, New String("|"c, 9), 2, 0)
            layGrid(fgBidAndAskTitle, "Bid 5|Bid 4|Bid 3|Bid 2|Bid|Ask|Ask 2|Ask 3|Ask 4|Ask 5")
            layGrid(fgPriceTitle, "Prev Close|Open|High|Low|Last|Volume|Turnover")
            ' Six separators give 7 columns with no fixed row, lined up under the 7 titles of
            ' fgPriceTitle.
            layGrid(fgPrice, New String("|"c, 6), 1, 0)
            layGrid(fgMarketData, hdrMarketData)
            layGrid(fgOpt_Price, hdrMarketData, 2)
            ' Six empty headers after the first give 7 columns.
            layGrid(fgOpenInterest, "Open Interest||||||", 1, 0)
            layGrid(fgMarketData_Avg, "Contract|Bought|Sold|Net|Avg Buy|Avg Sell|Net Price|P / L")
            ' This is a 2-column, 7-row grid with no fixed row: column 0 takes the labels below,
            ' and column 1 takes the values that fgMarketData_PLEquityRefresh writes.
            layGrid(fgMarketData_PLEquity, "|", 7, 0)
            Dim pl() As String = "Cheque|Cash Transfer|Balance|Floating P/L|Allowance|DT Factor|Margin Required".Split("|"c)
            For r As Integer = 0 To 6 : fgMarketData_PLEquity.set_TextMatrix(r, 0, pl(r)) : Next
            ' There are 15 headers, 2 rows and 2 fixed rows; the last 2 columns get width 0, which
            ' leaves 13 visible columns that row 1 titles next.
            layGrid(fgOpt_PriceGrid, "CALL|CALL|CALL|CALL|CALL|CALL|Strike|PUT|PUT|PUT|PUT|PUT|PUT||", 2, 2, 2)
            setRow(fgOpt_PriceGrid, 1, "Theo", "Last", "Bid Qty", "Bid", "Ask", "Ask Qty", "Strike", "Bid Qty", "Bid", "Ask", "Ask Qty", "Last", "Theo")
            ' Column 14 has width 0 and holds the FF request key that the price routines match
            ' rows on.
            layGrid(fgFF_Price, "Market|Contract|Bid Qty|Bid|Ask|Ask Qty|Last|Change|Open|High|Low|Turnover|Time|Name|", 1, 1, 1)
            layGrid(fgFFP_Position, "Market|Contract|Month|Bought|Sold|Net|Avg Buy|Avg Sell|Net Price|P / L")
            layGrid(fgFFP_Equity, "Currency|Balance C/F|Unrealized P/L|Equity|Initial Margin|Maint. Margin|Margin Excess")
            layGrid(fgSettings_AC, "Nickname|A/C|Telephone")
            layGrid(fgFuncKey_OCO, "No.|Contract|A/C|Condition|Main Order|B/S|Qty|Filled|Limit|Stop|Stop Limit|Status")
            layGrid(fgFuncKey_AutoOCO, "No.|Contract|A/C|Condition|Main Order|B/S|Qty|Filled|Limit|Stop|Stop Limit|Status")
            ' In this and the next two layouts, the last column has width 0 and holds the
            ' collection key written by the refresh routines.
            layGrid(fgALSO_AL, "Contract|B/A/L|Cmp|Price|A/C|", 1, 1, 1)
            layGrid(fgALSO_SO, "A/C|Contract|B/S|Price|Qty|", 1, 1, 1)
            layGrid(fgStopLimit, "Type|A/C|Contract|B/A/L|Cmp|Cond. Price|Order Contract|B/S|Price|Qty|OCO|", 1, 1, 1)
            layGrid(fg20PriceDepth, "Name (ID)|Qty|Bid|Ask|Qty|Name (ID)")
            ' Order grids: col 8 holds the order number, the collection key.
            For Each fg As AxVSFlex7N.AxVSFlexGrid In {fgOrder_NotDone, fgOrder_NotDoneFF}
                layGrid(fg, "A/C|Contract|Rem.|Qty|Order No.|B/S|Time|Price|", 1, 1, 1)
            Next
            For Each fg As AxVSFlex7N.AxVSFlexGrid In {fgOrder_Done, fgOrder_DoneFF}
                layGrid(fg, "A/C|Contract|B/S|Qty|Price|Time|Ref No.|Status|", 1, 1, 1)
            Next
            ' The tab order must match refreshNotDone's collection list: tab 0 outstanding, tab 1
            ' pending, tab 2 approval.
            layTabs(AxSSTabOrder_NotDone, "Outstanding|Pending|Approval")
            layTabs(AxSSTabOrder_NotDoneFF, "Outstanding|Pending")
            layTabs(AxSSTabOrder_Done, "Done")
            layTabs(AxSSTabOrder_DoneFF, "Done")
            layTabs(AxSSTabEnterOrder, "Enter Order")
        Catch ex As Exception
            writeErrorLog("frmMain", "initGridLayouts", ex, "", "", False)
        End Try
    End Sub

    ' headers: "|"-separated texts of row 0, one per column; the last "hidden" columns get width 0.
    Private Sub layGrid(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal headers As String, Optional ByVal rows As Integer = 1, Optional ByVal fixedRows As Integer = 1, Optional ByVal hidden As Integer = 0)
        Dim h() As String = headers.Split("|"c)
        With fg
            ' Redraw is suspended while columns, rows and widths change, and restored at the end.
            .Redraw = RedrawSettings.flexRDNone
            .Cols = h.Length
            ' Rows is set before FixedRows, so the fixed-row count is applied to a grid that
            ' already has that many rows.
            .Rows = rows
            .FixedRows = fixedRows
            For c As Integer = 0 To h.Length - 1
                ' Headers go to row 0 even in grids with no fixed row, such as fgBidAndAsk, where
                ' later fills overwrite them.
                .set_TextMatrix(0, c, h(c))
                ' The visible columns share the grid width equally, scaled by 15 with integer
                ' division: width 604 and 12 visible columns give (604 - 4) * 15 \ 12 = 750. The
                ' hidden trailing columns get 0.
                .set_ColWidth(c, If(c < h.Length - hidden, (.Width - 4) * 15 \ (h.Length - hidden), 0))
            Next
            .Redraw = RedrawSettings.flexRDDirect
        End With
    End Sub

    Private Sub layTabs(ByVal tab As AxTabDlg.AxSSTab, ByVal captions As String)
        Dim t() As String = captions.Split("|"c)
        ' The tab count follows the number of captions, so "Outstanding|Pending" gives two tabs.
        tab.Tabs = t.Length
        For i As Integer = 0 To t.Length - 1 : tab.set_TabCaption(i, t(i)) : Next
    End Sub
#End Region

#Region "Helpers"
    Private Sub setRow(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal r As Integer, ByVal ParamArray v() As Object)
        ' Values go into columns 0 up to v.Length - 1 of row r, which must already exist; any
        ' further columns keep their text.
        For c As Integer = 0 To v.Length - 1 : fg.set_TextMatrix(r, c, CStr(v(c))) : Next
    End Sub

    ' Keeps the header row and adds one row per item; rowOf gives the cells, or Nothing to skip it.
    Private Sub fillRows(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal items As IEnumerable, ByVal rowOf As Func(Of Object, Object()))
        With fg
            .Redraw = RedrawSettings.flexRDNone
            ' Rows = 1 drops every data row and keeps the header row.
            .Rows = 1
            If items IsNot Nothing Then
                For Each it As Object In items
                    Dim v() As Object = rowOf(it)
                    ' Rows grows by one only for items whose rowOf result is not Nothing; a
                    ' Nothing items list leaves only the header.
                    If v IsNot Nothing Then .Rows += 1 : setRow(fg, .Rows - 1, v)
                Next
            End If
            .Redraw = RedrawSettings.flexRDDirect
        End With
    End Sub

    Private Function balText(ByVal priceType As Integer) As String
        ' The text id is 75 plus the price type, so price type 2 reads text 77.
        Return langString(75 + priceType)
    End Function

    Private Function cmpText(ByVal compare As Integer) As String
        ' Only 1 maps to ">="; every other value shows "<=".
        Return If(compare = 1, ">=", "<=")
    End Function

    Private Function bsText(ByVal buy As Integer) As String
        ' Buy 1 reads text 44, and any other value reads text 45.
        Return langString(If(buy = 1, 44, 45))
    End Function

    Private Function aoText(ByVal price As Double) As String
        ' 99999 shows as "AO", and any other price shows as its plain text.
        Return If(price = 99999, "AO", CStr(price))
    End Function
#End Region

#Region "Orders"
    ' Flags: outstanding (collection 2, tab 0), pending (1, tab 1), approval (3, tab 2), done (4).
    ' A list whose tab is not showing lights its notify panel instead.
    Private Sub fgOrderRefreshMain(ByVal outstanding As Boolean, ByVal pending As Boolean, ByVal approval As Boolean, ByVal done As Boolean)
        Try
            ' From a non-UI thread the call is queued onto the UI thread with the same flags and
            ' returns at once, without waiting for the refresh.
            If InvokeRequired Then BeginInvoke(New Action(Of Boolean, Boolean, Boolean, Boolean)(AddressOf fgOrderRefreshMain), outstanding, pending, approval, done) : Return
            ' The three flags line up with tabs 0..2 and with the three notify panels.
            refreshNotDone(AxSSTabOrder_NotDone, fgOrder_NotDone, "L", {outstanding, pending, approval}, {panelOrder_NotifyOutstanding, panelOrder_NotifyPending, panelOrder_NotifyApproval})
            ' The count is the number of rows minus the header row, so it counts only the done
            ' orders that passed the filters.
            If done Then fillOrderGrid(fgOrder_Done, "L", Order.DONE) : lblOrder_Count.Text = CStr(fgOrder_Done.Rows - 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrderRefreshMain", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgOrderRefreshMainFF(ByVal outstanding As Boolean, ByVal pending As Boolean, ByVal done As Boolean)
        Try
            If InvokeRequired Then BeginInvoke(New Action(Of Boolean, Boolean, Boolean)(AddressOf fgOrderRefreshMainFF), outstanding, pending, done) : Return
            ' The FF strip has two tabs, so refreshNotDone never looks at the approval collection
            ' for "F" orders.
            refreshNotDone(AxSSTabOrder_NotDoneFF, fgOrder_NotDoneFF, "F", {outstanding, pending}, {panelOrder_NotifyOutstandingFF, panelOrder_NotifyPendingFF})
            If done Then fillOrderGrid(fgOrder_DoneFF, "F", Order.DONE) : lblOrder_CountFF.Text = CStr(fgOrder_DoneFF.Rows - 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrderRefreshMainFF", ex, "", "", False)
        End Try
    End Sub

    Private Sub refreshNotDone(ByVal tab As AxTabDlg.AxSSTab, ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal futuresType As String, ByVal flags() As Boolean, ByVal panels() As Panel)
        ' Collection t belongs to tab t, so flags and panels must follow the same order.
        Dim colls() As Integer = {Order.OUTSTANDING, Order.PENDING, Order.NEEDAPPROVAL}
        For t As Integer = 0 To flags.Length - 1
            If flags(t) Then
                ' Only the list on the showing tab is refilled. For another flagged list, its
                ' panel lights when its collection is non-empty; for example, three pending orders
                ' while tab 0 shows make the pending panel visible and leave the grid untouched.
                If tab.Tab = t Then
                    fillOrderGrid(fg, futuresType, colls(t))
                ElseIf CInt(Order.getCollectionCount(futuresType, colls(t))) > 0 Then
                    panels(t).Visible = True
                End If
            End If
        Next
    End Sub

    ' Not-done lists show the newest order first; the done list is in arrival order.
    Private Sub fillOrderGrid(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal futuresType As String, ByVal coll As Integer)
        Dim done As Boolean = (coll = Order.DONE)
        Dim shown As New List(Of Order)
        ' Collection indexes run from 1 to the count; Nothing entries are skipped.
        For i As Integer = 1 To CInt(Order.getCollectionCount(futuresType, coll))
            Dim odr As Order = Order.getOrderFromCollections(futuresType, i, coll)
            ' Inserting at 0 reverses not-done lists (orders 1, 2, 3 show as 3, 2, 1), and
            ' inserting at Count keeps the done list in arrival order.
            If odr IsNot Nothing AndAlso orderShown(odr, futuresType = "F", done) Then shown.Insert(If(done, shown.Count, 0), odr)
        Next
        fg.Redraw = RedrawSettings.flexRDNone
        fg.Rows = 1
        fg.Rows = shown.Count + 1
        For r As Integer = 1 To shown.Count : setOrderRow(fg, r, shown(r - 1), done) : Next
        fg.Redraw = RedrawSettings.flexRDDirect
    End Sub

    Private Function orderShown(ByVal odr As Order, ByVal ff As Boolean, ByVal done As Boolean) As Boolean
        ' The FF or local set of filter controls is chosen by ff.
        Dim ac As String = If(ff, txtOrder_ACFF, txtOrder_AC).Text.Trim
        ' The account filter applies only when its box is checked and the text is not blank, and
        ' it compares without regard to case.
        If If(ff, chkOrder_ACFF, chkOrder_AC).Checked AndAlso ac <> "" AndAlso UCase(odr.accountNo) <> UCase(ac) Then Return False
        ' "My orders only" keeps orders whose inputBy equals the login of the same side (FF or
        ' local).
        If If(ff, chkOrder_MyOrderOnlyFF, chkOrder_MyOrderOnly).Checked AndAlso odr.inputBy <> If(ff, loginAccountFF, loginAccount) Then Return False
        ' "Done only" drops done-list entries whose status does not start with "DN"; not-done
        ' lists ignore it.
        Return Not (done AndAlso If(ff, chkOrder_DoneOnlyFF, chkOrder_DoneOnly).Checked AndAlso Not odr.status.StartsWith("DN"))
    End Function

    Private Sub setOrderRow(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal r As Integer, ByVal odr As Order, ByVal done As Boolean)
        Dim ff As Boolean = (odr.futuresType = "F")
        Dim colour As Drawing.Color
        With odr
            If done Then
                ' A done row shows the partial quantity when it is above 0, the executed price
                ' when it is non-zero, and the executed time when it is not empty, and otherwise
                ' the order's own values. The order number goes into the hidden column 8.
                setRow(fg, r, .accountNo, .contractCode, bsText(.buy), If(.partialQuantity > 0, .partialQuantity, .orderQuantity), If(.executedPrice <> 0, .executedPrice, .price), If(.executedTime <> "", .executedTime, .orderTime), .referenceNo, .status, .orderNo)
            Else
                ' Rem. is the unfilled part when there is a partial fill (10 ordered with 4 filled
                ' shows "6") and blank otherwise. The order number is written both to column 4 and
                ' to the hidden key column 8.
                setRow(fg, r, .accountNo, .contractCode, If(.partialQuantity > 0, CStr(.orderQuantity - .partialQuantity), ""), .orderQuantity, .orderNo, bsText(.buy), .orderTime, .price, .orderNo)
            End If
            ' Colours are tested in order: a done order without a "DN" status, then the
            ' pending-withdraw statuses, then buy or sell with separate FF shades.
            If done AndAlso Not .status.StartsWith("DN") Then
                colour = constColorContractFail
            ElseIf .status = "PWOG" OrElse .status = Order.FF_PW OrElse .status = Order.FF_WP Then
                colour = constColorContractPendingWithdraw
            ElseIf .buy = 1 Then
                colour = If(ff, constColorContractBuyFF, constColorContractBuy)
            Else
                colour = If(ff, constColorContractSellFF, constColorContractSell)
            End If
        End With
        ' The colour is applied to every cell of the row, converted to the OLE colour value the
        ' grid takes.
        fg.let_Cell(CellPropertySettings.flexcpBackColor, r, 0, r, fg.Cols - 1, Drawing.ColorTranslator.ToOle(colour))
    End Sub

    Private Sub fgOrderDoneAdd(ByVal odr As Order)
        Try
            If InvokeRequired Then BeginInvoke(New Action(Of Order)(AddressOf fgOrderDoneAdd), odr) : Return
            ' A single row is appended instead of refilling the grid, and only when it passes the
            ' done-list filters. The count label is updated either way.
            If orderShown(odr, False, True) Then fgOrder_Done.Rows += 1 : setOrderRow(fgOrder_Done, fgOrder_Done.Rows - 1, odr, True)
            lblOrder_Count.Text = CStr(fgOrder_Done.Rows - 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrderDoneAdd", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgOrderDoneAddFF(ByVal odr As Order)
        Try
            If InvokeRequired Then BeginInvoke(New Action(Of Order)(AddressOf fgOrderDoneAddFF), odr) : Return
            ' This is the same as fgOrderDoneAdd, but it uses the FF filters, grid and label.
            If orderShown(odr, True, True) Then fgOrder_DoneFF.Rows += 1 : setOrderRow(fgOrder_DoneFF, fgOrder_DoneFF.Rows - 1, odr, True)
            lblOrder_CountFF.Text = CStr(fgOrder_DoneFF.Rows - 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "fgOrderDoneAddFF", ex, "", "", False)
        End Try
    End Sub

    ' Repaints the order-type tab headers after an ImageIndex change.
    Private Sub tabOrderTypeRefresh()
        Try
            If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf tabOrderTypeRefresh)) : Return
            tabOrderType.Refresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "tabOrderTypeRefresh", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Stop-limit, alerts, stored orders, OCO (last column: the collection key)"
    ' Client stop-limit orders (key generateKey) then server ones (key Key_OrderNo), the server ones
    ' filtered by the account in TB_StopOrder_Acct.
    Private Sub fgStopLimitRefresh()
        Try
            If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf fgStopLimitRefresh)) : Return
            ' Server orders are matched against the trimmed, upper-cased account text; blank text
            ' shows all of them.
            Dim acc As String = UCase(TB_StopOrder_Acct.Text.Trim)
            Dim all As New ArrayList
            ' Client orders are listed before server orders, and either collection may be Nothing.
            If stopLimitOrdersCollection IsNot Nothing Then all.AddRange(stopLimitOrdersCollection)
            If stopLimitServerOrdersCollection IsNot Nothing Then all.AddRange(stopLimitServerOrdersCollection)
            fillRows(fgStopLimit, all, Function(s)
                                           ' Items are read late-bound by member name, so both
                                           ' collections must expose ServerStopOrder and the
                                           ' fields used below.
                                           Dim server As Boolean = CBool(s.ServerStopOrder)
                                           ' Only server orders are filtered by account; client
                                           ' orders always show.
                                           If server AndAlso acc <> "" AndAlso UCase(s.account) <> acc Then Return Nothing
                                           ' Column 0 is "S" for server and "C" for client. The
                                           ' OCO text shows only when OCOQuantity is above 0. The
                                           ' hidden last column holds Key_OrderNo for server
                                           ' orders and generateKey() for client orders.
                                           Return New Object() {If(server, "S", "C"), s.account, s.conditionContract, balText(s.conditionPriceType), cmpText(s.conditionCompare), s.conditionLimitPrice,
                                               s.orderContract, bsText(s.orderBuySell), s.orderPrice, s.orderQuantity, If(s.OCOQuantity > 0, langString(125), ""), If(server, CStr(s.Key_OrderNo), s.generateKey())}
                                       End Function)
        Catch ex As Exception
            writeErrorLog("frmMain", "fgStopLimitRefresh", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgALSO_ALRefresh()
        Try
            ' This routine has no InvokeRequired check, so it has to be called on the UI thread;
            ' the same holds for fgALSO_SORefresh.
            fillRows(fgALSO_AL, alertOrdersCollection, Function(a) New Object() {a.contract, balText(a.priceType), cmpText(a.compare), a.limitPrice, a.account, a.generateKey()})
        Catch ex As Exception
            writeErrorLog("frmMain", "fgALSO_ALRefresh", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgALSO_SORefresh()
        Try
            fillRows(fgALSO_SO, storedOrdersCollection, Function(s) New Object() {s.account, s.contract, bsText(s.buySell), s.price, s.quantity, s.generateKey()})
        Catch ex As Exception
            writeErrorLog("frmMain", "fgALSO_SORefresh", ex, "", "", False)
        End Try
    End Sub

    ' Both OCO grids: fgFuncKey_OCO from OCOCollection, fgFuncKey_AutoOCO from autoOCOCollection.
    Private Sub fgFuncKey_OCORefresh()
        Try
            If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf fgFuncKey_OCORefresh)) : Return
            ' Both grids use one row builder. Column 0 gets o.key, which removeOCO reads back, and
            ' the condition column joins price type, comparison and price, such as text 77 & " >=
            ' " & 100.
            Dim rowOf As Func(Of Object, Object()) = Function(o) New Object() {o.key, o.contract, o.accountCode, balText(o.conditionPriceType) & " " & cmpText(o.conditionCompare) & " " & o.conditionPrice,
                o.MORefNo, bsText(o.MOSide), o.MOOrderQty, o.MOFilledQty, o.OCOLimitPrice, o.OCOStopPrice, o.OCOStopLimitPrice, o.status}
            fillRows(fgFuncKey_OCO, OCOCollection, rowOf)
            fillRows(fgFuncKey_AutoOCO, autoOCOCollection, rowOf)
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFuncKey_OCORefresh", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Market data: average price, P/L, contracts, 5 bid/ask, power bars"
    ' Last column: P/L, or the HSI / HHI delta (net x delta) chosen in cboMarketData_AvgDelta.
    Private Sub fgMarketData_AvgRefresh(ByVal reload As Boolean)
        Try
            If InvokeRequired Then BeginInvoke(New Action(Of Boolean)(AddressOf fgMarketData_AvgRefresh), reload) : Return
            ' Positions are recalculated only when reload is True and realTimePositions is on;
            ' otherwise the stored averages are shown.
            If reload AndAlso realTimePositions Then calculateAccountPositions()
            ' Index 0 shows P/L. Index 1 selects HSI contracts, and any higher index selects HHI
            ' contracts.
            Dim delta As Integer = cboMarketData_AvgDelta.SelectedIndex
            ' The day-trade box switches between the day-trade and all-trade collections.
            fillRows(fgMarketData_Avg, If(chkMarketData_AvgDayTrade.Checked, AccountAveragePrice.dayTradeCollection, AccountAveragePrice.allTradeCollection),
                     Function(it)
                         Dim a As AccountAveragePrice = it
                         Dim last As String = Format(a.PL, "#,##0")
                         If delta > 0 Then
                             Dim tc As ContractInformation = ContractInformation.getTradeContract(a.contract)
                             ' Rows whose contract lacks the chosen prefix, or that have no trade
                             ' contract, get a blank cell; net 3 with delta 0.5 gives "1.50".
                             last = If(tc IsNot Nothing AndAlso a.contract.StartsWith(If(delta = 1, "HSI", "HHI")), Format(a.net * tc.delta, "#,##0.00"), "")
                         End If
                         Return New Object() {a.contract, a.bid, a.ask, a.net, Format(a.bought, "#0.00"), Format(a.sold, "#0.00"), Format(a.netPrice, "#0.00"), last}
                     End Function)
            ' The last header follows the combo, showing its text in delta mode and "P / L"
            ' otherwise.
            fgMarketData_Avg.set_TextMatrix(0, 7, If(delta > 0, cboMarketData_AvgDelta.Text, "P / L"))
        Catch ex As Exception
            writeErrorLog("frmMain", "fgMarketData_AvgRefresh", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgMarketData_PLEquityRefresh()
        Try
            If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf fgMarketData_PLEquityRefresh)) : Return
            Dim v() As Double = {AccountAveragePrice.cheque, AccountAveragePrice.cashTRF, AccountAveragePrice.balance, AccountAveragePrice.FPL,
                                 AccountAveragePrice.allowance, AccountAveragePrice.DTFactor, AccountAveragePrice.marginRequired}
            ' The value order must match the labels that initGridLayouts put in rows 0..6 of
            ' column 0.
            For r As Integer = 0 To 6 : fgMarketData_PLEquity.set_TextMatrix(r, 1, Format(v(r), "#,##0.00")) : Next
        Catch ex As Exception
            writeErrorLog("frmMain", "fgMarketData_PLEquityRefresh", ex, "", "", False)
        End Try
    End Sub

    ' page: -1 the default contracts (with the index rows), -2 the second default list (the roll
    ' contracts), 0..5 the user-defined pages. New rows are subscribed, dropped ones released.
    Private Sub changeMarketDataContracts(ByVal page As Integer)
        Try
            Dim codes As New List(Of String)
            If page = -1 Then
                ' Only the default page (-1) gets the two index rows, and the "Calc. " rows are
                ' added only when isIndexAllowed is set.
                codes.AddRange({"HSI_INDEX", "HHI_INDEX"})
                If isIndexAllowed Then codes.AddRange({"Calc. HSI", "Calc. HHI"})
            End If
            ' Any other page value indexes userDefinedContracts; a Nothing collection adds no
            ' contract rows.
            Dim src As Collection = If(page = -1, defaultContracts, If(page = -2, RollContracts, userDefinedContracts(page)))
            If src IsNot Nothing Then
                For Each c As String In src : codes.Add(c) : Next
            End If
            Dim old As New List(Of String)
            ' "Calc. " is stripped so a calculated row releases its base code; "Calc. HSI"
            ' releases "HSI".
            For r As Integer = 1 To fgMarketData.Rows - 1 : old.Add(fgMarketData.get_TextMatrix(r, 0).Replace("Calc. ", "")) : Next
            With fgMarketData
                .Redraw = RedrawSettings.flexRDNone
                .Rows = 1
                .Rows = codes.Count + 1
                For r As Integer = 1 To codes.Count
                    .set_TextMatrix(r, 0, codes(r - 1))
                    ' Only the "Calc. " rows take constCalHSIColour across all columns.
                    If codes(r - 1).StartsWith("Calc. ") Then .let_Cell(CellPropertySettings.flexcpBackColor, r, 0, r, .Cols - 1, constCalHSIColour)
                    ' Every new code is monitored before any old code is released, so a contract
                    ' on both pages is still in the grid when removeUnusedContract checks it.
                    addMonitorContract(codes(r - 1).Replace("Calc. ", ""))
                Next
                .Redraw = RedrawSettings.flexRDDirect
            End With
            For Each c As String In old : removeUnusedContract(c) : Next
            ' The new rows start with only their codes, so they are filled at once instead of on
            ' the next timer tick.
            fgMarketDataRefreshByTimer()
        Catch ex As Exception
            writeErrorLog("frmMain", "changeMarketDataContracts", ex, CStr(page), "", False)
        End Try
    End Sub

    ' Enables the page controls: default buttons, page combo, show-user and set-user buttons.
    Private Sub changeMarketData_UserDefinedComponentsState(ByVal showDefault As Boolean, ByVal pages As Boolean, ByVal showUser As Boolean, ByVal setUser As Boolean)
        btnMarketData_ShowDefault.Enabled = showDefault
        btnMarketData_ShowDefault2.Enabled = showDefault
        cboMarketData_Pages.Enabled = pages
        btnMarketData_ShowUser.Enabled = showUser
        btnMarketData_SetUser.Enabled = setUser
    End Sub

    ' Releases a contract that no view of the caller's holds any more.
    Public Sub removeUnusedContract(ByVal contract As String)
        ' This overload passes all eight flags as False.
        removeUnusedContract(contract, False, False, False, False, False, False, False, False)
    End Sub

    ' Switches the top 5 bid/ask strip to contract ("" or an unknown code clears it).
    Private Sub change5BidAskPriceGrid(ByVal contract As String)
        Try
            Dim old As String = ContractInformation.fgBidAndAskCurrentContract
            ' A code is known if it is a local trade contract, or if its FF contract code is in
            ' tradeContractsFF.
            Dim known As Boolean = isObjectContainedInCollection(ContractInformation.tradeContractsColl, contract) OrElse isObjectContainedInCollection(tradeContractsFF, ContractInformation.getFFContract(contract))
            ' Choosing the current contract again does nothing, while an unknown code always
            ' clears the strip.
            If known AndAlso contract = old Then Return
            If known Then addMonitorContract(contract)
            ' The strip and fgPrice share one current contract, and it becomes "" when the code is
            ' unknown.
            ContractInformation.fgBidAndAskCurrentContract = If(known, contract, "")
            ContractInformation.fgPriceCurrentContract = ContractInformation.fgBidAndAskCurrentContract
            ' The current-contract fields are switched before old is released, so the strip no
            ' longer points at it.
            If old <> "" Then removeUnusedContract(old, False, True, False, False, False, False, False, False)
            If known Then
                lblBidAskCurrentContract.Text = generateFullContractDetailsFromContractCode(contract)
                Dim mhi As Boolean = contract.StartsWith("MHI")
                ' MHI contracts use texts 113 and 114 and a separate font colour for the best bid
                ' and ask titles (columns 4 and 5); others use texts 111 and 112 in black.
                fgBidAndAskTitle.set_TextMatrix(0, 4, langString(If(mhi, 113, 111)))
                fgBidAndAskTitle.set_TextMatrix(0, 5, langString(If(mhi, 114, 112)))
                fgBidAndAskTitle.let_Cell(CellPropertySettings.flexcpForeColor, 0, 4, 0, 5, If(mhi, constMHIBidAskFontColour, constBlack))
                fgBidAndAskRefresh()
            Else
                lblBidAskCurrentContract.Text = "..."
                ' The strip clears columns 0..9 in both rows, and fgPrice clears only its 7
                ' columns.
                For c As Integer = 0 To 9
                    fgBidAndAsk.set_TextMatrix(0, c, "-")
                    fgBidAndAsk.set_TextMatrix(1, c, "-")
                    If c < 7 Then fgPrice.set_TextMatrix(0, c, "-")
                Next
                changePowerBars(True)
                ' A warning is shown only for a non-empty code; trade type 10 picks text 772, and
                ' any other type picks text 34.
                If contract <> "" Then MessageBox.Show(langString(If(ContractInformation.getContractTradeType(contract) = 10, 772, 34)), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "change5BidAskPriceGrid", ex, contract, "", False)
        End Try
    End Sub

    ' Fills the 5 bid/ask strip and fgPrice from the current contract, then sizes the power bars.
    Private Sub fgBidAndAskRefresh()
        Try
            If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf fgBidAndAskRefresh)) : Return
            Dim ci As ContractInformation = ContractInformation.getActiveContract(ContractInformation.fgBidAndAskCurrentContract)
            ' Without an active contract, the strip keeps whatever it last showed.
            If ci Is Nothing Then Return
            With ci
                ' Only the best bid and best ask go through aoText; the deeper prices are shown as
                ' stored.
                setRow(fgBidAndAsk, 0, .contractB_P_5, .contractB_P_4, .contractB_P_3, .contractB_P_2, aoText(.contractB_P_1), aoText(.contractA_P_1), .contractA_P_2, .contractA_P_3, .contractA_P_4, .contractA_P_5)
                setRow(fgBidAndAsk, 1, .contractB_Q_5, .contractB_Q_4, .contractB_Q_3, .contractB_Q_2, .contractB_Q_1, .contractA_Q_1, .contractA_Q_2, .contractA_Q_3, .contractA_Q_4, .contractA_Q_5)
                setRow(fgPrice, 0, .contractPrevClose, .contractOpen, .contractHigh, .contractLow, .contractLast, .contractVolume, .contractTurnover)
            End With
            changePowerBars(False)
        Catch ex As Exception
            writeErrorLog("frmMain", "fgBidAndAskRefresh", ex, "", "", False)
        End Try
    End Sub

    ' Bid bars B5..B1 then ask bars A1..A5 share the box's 200 px in proportion to the current
    ' contract's queued quantities; reset (or no quantity) gives each 20 px.
    Private Sub changePowerBars(ByVal reset As Boolean)
        Try
            If InvokeRequired Then BeginInvoke(New Action(Of Boolean)(AddressOf changePowerBars), reset) : Return
            Dim bars() As Panel = {panelPowerBarB5, panelPowerBarB4, panelPowerBarB3, panelPowerBarB2, panelPowerBarB1, panelPowerBarA1, panelPowerBarA2, panelPowerBarA3, panelPowerBarA4, panelPowerBarA5}
            ' When no contract is active, q stays ten zeros, so total is 0 and every bar gets 20
            ' px.
            Dim q(9) As Double, total As Double
            Dim ci As ContractInformation = ContractInformation.getActiveContract(ContractInformation.fgBidAndAskCurrentContract)
            If ci IsNot Nothing Then q = New Double() {ci.contractB_Q_5, ci.contractB_Q_4, ci.contractB_Q_3, ci.contractB_Q_2, ci.contractB_Q_1, ci.contractA_Q_1, ci.contractA_Q_2, ci.contractA_Q_3, ci.contractA_Q_4, ci.contractA_Q_5}
            For Each v As Double In q : total += v : Next
            Dim x As Integer = panelPowerBarBox.Left + 1
            For i As Integer = 0 To 9
                ' The divider line sits where A1 begins, between the bid and ask bars.
                If i = 5 Then lblPowerBarsDividerLine.Left = x
                bars(i).Left = x
                ' Each width is 200 times its share, rounded by CInt; 25 out of a total of 100
                ' gives 50 px. After rounding, the widths need not add up to exactly 200.
                bars(i).Width = If(reset OrElse total <= 0, 20, CInt(200 * q(i) / total))
                ' Bars are laid out and sized even while showTendencyBars hides them.
                bars(i).Visible = showTendencyBars
                x += bars(i).Width
            Next
            panelPowerBarBox.Visible = showTendencyBars
            lblPowerBarsDividerLine.Visible = showTendencyBars
        Catch ex As Exception
            writeErrorLog("frmMain", "changePowerBars", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Foreign futures prices and positions"
    ' Updates the fgFF_Price row whose col 14 is Key (only while the grid is field-driven).
    Private Sub fgFF_PriceRefreshByField(ByVal Key As String, ByVal Fid As Integer, ByVal Value As String)
        ' While the timer drives the FF grid, field updates are ignored here before any thread
        ' switch.
        If isForeignFuturesUpdateByTimerRefresh Then Exit Sub
        Try
            If InvokeRequired Then BeginInvoke(New Action(Of String, Integer, String)(AddressOf fgFF_PriceRefreshByField), Key, Fid, Value) : Return
            ' The column is Fid's index in ffFids; for example, Fid 5 sits at index 3, the Bid
            ' column. IndexOf returns -1 for an unknown Fid, and the two -1 entries map to columns
            ' 0 and 1, so c < 2 rejects all of these.
            Dim c As Integer = Array.IndexOf(ffFids, Fid)
            If c < 2 Then Return
            For r As Integer = 1 To fgFF_Price.Rows - 1
                ' Only the first row whose key matches is updated.
                If fgFF_Price.get_TextMatrix(r, 14) = Key Then fgFF_Price.set_TextMatrix(r, c, Value) : Exit For
            Next
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFF_PriceRefreshByField", ex, Key, "", False)
        End Try
    End Sub

    ' Rewrites every fgFF_Price row from the stored quotes (the timer's job).
    Private Sub fgFF_PriceRefreshByTimer()
        Try
            fgFF_Price.Redraw = RedrawSettings.flexRDNone
            For r As Integer = 1 To fgFF_Price.Rows - 1
                ' Rows whose key has no active contract keep their old text.
                Dim ci As ContractInformation = ContractInformation.getActiveContract(fgFF_Price.get_TextMatrix(r, 14))
                If ci IsNot Nothing Then
                    With ci
                        Dim v() As Object = {.contractB_Q_1, .contractB_P_1, .contractA_P_1, .contractA_Q_1, .contractLast, .contractFFChange, .contractOpen, .contractHigh, .contractLow, .contractTurnover, .contractTime, .contractFullName}
                        ' v(c - 2) feeds columns 2..13 in header order, from Bid Qty to Name.
                        For c As Integer = 2 To 13 : fgFF_Price.set_TextMatrix(r, c, CStr(v(c - 2))) : Next
                    End With
                End If
            Next
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFF_PriceRefreshByTimer", ex, "", "", False)
        Finally
            ' Redraw is restored in Finally, so an error cannot leave the grid frozen.
            fgFF_Price.Redraw = RedrawSettings.flexRDDirect
        End Try
    End Sub

    ' Shows the contracts of fgFF_CurrentMarket (default: the market combo's choice) or, with
    ' userPage 0..5, of that user-defined FF page. New keys are subscribed, dropped ones released.
    Private Sub fgFF_PriceChangePage(Optional ByVal userPage As Integer = -1)
        Try
            Dim keys As New List(Of String)
            If userPage >= 0 Then
                For Each code As String In userDefinedFFContracts(userPage)
                    ' User codes with no entry in FFContractToMarketMapping are skipped; the
                    ' others get a request key built from their market and code.
                    If isObjectContainedInCollection(FFContractToMarketMapping, code) Then keys.Add(ContractInformation.generateFFRequestKey(CStr(FFContractToMarketMapping(code)), code))
                Next
            Else
                ' The market is read from the combo only the first time, and after that the stored
                ' fgFF_CurrentMarket is used.
                If fgFF_CurrentMarket = "" Then fgFF_CurrentMarket = CStr(cboFF_DefaultMarket.SelectedItem)
                For Each k As String In defaultContractsFF
                    If ContractInformation.getFFMarket(k) = fgFF_CurrentMarket Then keys.Add(k)
                Next
            End If
            Dim old As New List(Of String)
            For r As Integer = 1 To fgFF_Price.Rows - 1 : old.Add(fgFF_Price.get_TextMatrix(r, 14)) : Next
            ' New rows get the market and contract parsed from the key and blank quote cells, with
            ' the key in hidden column 14.
            fillRows(fgFF_Price, keys, Function(k) New Object() {ContractInformation.getFFMarket(k), ContractInformation.getFFContract(k), "", "", "", "", "", "", "", "", "", "", "", "", k})
            ' Keys are monitored before the old ones are released, so keys kept across the change
            ' stay subscribed.
            For Each k As String In keys : addMonitorContract(k) : Next
            For Each k As String In old : removeUnusedContract(k) : Next
            ' The blank quote columns are filled from the stored quotes right away.
            fgFF_PriceRefreshByTimer()
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFF_PriceChangePage", ex, "", "", False)
        End Try
    End Sub

    ' Col 0 market, col 1 contract (the click handler builds the request key from them).
    Private Sub fgFFP_PositionRefresh()
        Try
            If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf fgFFP_PositionRefresh)) : Return
            ' The month and year are shown joined as "month/year".
            fillRows(fgFFP_Position, AccountPositionsFF.futuresCollection, Function(p) New Object() {p.market, p.contract, p.month & "/" & p.year, p.buyQuantity, p.sellQuantity, p.netQuantity, p.buyPrice, p.sellPrice, p.netPrice, p.profitLoss})
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFFP_PositionRefresh", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgFFP_EquityRefresh(ByVal reload As Boolean)
        Try
            If InvokeRequired Then BeginInvoke(New Action(Of Boolean)(AddressOf fgFFP_EquityRefresh), reload) : Return
            ' One row is added per currency entry of AccountEquityFF.equityCollection.
            fillRows(fgFFP_Equity, AccountEquityFF.equityCollection, Function(q) New Object() {q.currency, q.balanceCF, q.unrealizedPL, q.equity, q.initialMargin, q.mainMargin, q.marginExpress})
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFFP_EquityRefresh", ex, "", "", False)
        End Try
    End Sub
#End Region

End Class
