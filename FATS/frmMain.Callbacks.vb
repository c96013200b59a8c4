Option Strict Off
Option Explicit On
Imports VSFlex7N

' frmMain's life cycle, captions, the feed dispatcher, the refresh timer and the callbacks the
' dialogs call.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Delegate Sub showPopUpWindowDelegate(ByVal frm As Form)
    Private Delegate Sub processOrderMessageDelegate(ByVal rawString As String, ByVal futuresType As String)
    Public Delegate Sub chartRedrawDelegate(ByVal contract As String)

    ' The order messages handed on so far: each is handled on a pool thread once the one before it
    ' has been, so an order's messages (pending, then outstanding) are handled in the order they came.
    Private orderMessages As Threading.Tasks.Task = Threading.Tasks.Task.FromResult(0)

    ' Ticks of timerRefresh since the form finished loading; each job runs every n-th tick.
    Private timerTickCount As Long

#Region "Life cycle and captions"
    ''' <summary>
    ''' InitializeComponent runs right after the base form constructor, before any other code
    ''' touches the controls. The captions set in initComponentsLanguage need the controls it
    ''' creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposes the designer's component container only on an explicit Dispose (disposing True) and
    ''' only if one was created. The base form then releases its own resources in either case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Captions and grid header cells are filled from langString by index. A single Try covers
    ''' every assignment, so the first failure is logged and all captions after it keep their
    ''' designer text.
    ''' </summary>
    Private Sub initComponentsLanguage()
        Try
            lblID.Text = langString(239)
            btnSearchContract.Text = langString(240)
            btnDisplayContract.Text = langString(241)
            btnOrder.Text = langString(415)
            btnOrder_PullAll.Text = langString(934)
            tab20Depth.Text = langString(807)
            lbl20PriceDepth.Text = langString(807)
            gpBox20PriceDepth_Contract.Text = langString(808)
            lbl20PriceDepth_PowerBars.Text = langString(813)
            setRow(fgPriceTitle, 0, langString(875), langString(242), langString(243), langString(244), langString(252), langString(253), langString(254))
            ' The ten header cells of fgBidAndAskTitle take consecutive strings: column c gets
            ' langString(257 + c), so column 0 gets 257 and column 9 gets 266.
            For c As Integer = 0 To 9 : fgBidAndAskTitle.set_TextMatrix(0, c, langString(257 + c)) : Next
            ' The headers mirror around the centre (809, 810, 811 | 812, 810, 809), matching the
            ' row layout fg20PriceDepthRefresh writes: bid order, bid quantity, bid price, then
            ' ask price, ask quantity, ask order.
            setRow(fg20PriceDepth, 0, langString(809), langString(810), langString(811), langString(812), langString(810), langString(809))
        Catch ex As Exception
            writeErrorLog("frmMain", "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the form modelessly and returns at once. Order-done notification forms are also added
    ''' to orderDoneNotificationFormCollecion, while other forms are only shown.
    ''' </summary>
    Private Sub showPopUpWindow(ByVal frm As Form)
        Try
            frm.Show()
            If TypeOf frm Is frmOrderDoneNotification Then orderDoneNotificationFormCollecion.Add(frm)
        Catch ex As Exception
            writeErrorLog("frmMain", "showPopUpWindow", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "Live feed"
    ' Every feed update (off the UI thread): order messages to processOrderMessage, quotes to the
    ' stored contract and, while the grids are field-driven, to the grids.
    Private Sub UpdateCallBackInfo(ByVal conID As Integer, ByVal SvcName As String, ByVal Key As String, ByVal Fid As Short, ByVal Value As String, ByVal State As Short, ByVal Offset As Short, ByVal Flags As Integer)
        Try
            ' The two order connections carry only order messages, in field 1. Every other field
            ' from them is dropped, and neither connection ever reaches the quote handling below.
            If conID = connIDFUTADV OrElse conID = connIDFFADV Then
                If Fid = 1 Then
                    Dim d As New processOrderMessageDelegate(AddressOf processOrderMessage)
                    ' futuresType is "L" for connIDFUTADV and "F" for connIDFFADV;
                    ' processOrderMessage receives it together with the raw text.
                    Dim futuresType As String = If(conID = connIDFUTADV, "L", "F")
                    ' Each message is chained onto the previous task. Its continuation blocks on
                    ' the async wait handle until processOrderMessage has finished, so the next
                    ' message cannot start early. Value and futuresType are captured per call.
                    ' ContinueWith without options also runs after a faulted task, so one failing
                    ' message does not stop the messages after it.
                    orderMessages = orderMessages.ContinueWith(Sub() d.BeginInvoke(Value, futuresType, AddressOf processOrderMessageCallBack, d).AsyncWaitHandle.WaitOne())
                End If
                Return
            End If

            ' On the depth connection, only updates for the contract currently held in
            ' current20PriceDepthContract are stored. Updates for any other contract, or when none
            ' is set, are discarded.
            If conID = connIDLocalFutures20 Then
                Dim depth As ContractInformation20PriceDepth = ContractInformation20PriceDepth.current20PriceDepthContract
                If Not IsNothing(depth) AndAlso depth.contractName = Key Then depth.updateField(Fid, Value)
                Return
            End If

            ' Quotes are stored only for contracts that getActiveContract returns; an unknown Key
            ' ends the call with nothing updated.
            Dim contract As ContractInformation = ContractInformation.getActiveContract(Key)
            If IsNothing(contract) Then Return
            If conID = connIDIndex Then
                contract.updateField(ContractInformation.CONTRACT_TYPE_LOCAL_INDEX, Fid, Value)
            ElseIf conID = connIDForeignFutures Then
                contract.updateField(ContractInformation.CONTRACT_TYPE_FOREIGN_FUTURES, Fid, Value)
                fgFF_PriceRefreshByField(Key, Fid, Value)
            ElseIf conID = connIDLocalFutures OrElse conID = connIDOption Then
                ' Option quotes are stored with the local-futures contract type, the same as local
                ' futures.
                contract.updateField(ContractInformation.CONTRACT_TYPE_LOCAL_FUTURES, Fid, Value)
                ' Field 11 on these connections also feeds the chart once it is initialised. The
                ' tick is posted to the UI thread through BeginInvoke because this callback runs
                ' off it.
                If Fid = 11 AndAlso chartFinishedInitialized Then BeginInvoke(New Action(Of String, String)(AddressOf chartAddTick), Key, Value)
            Else
                ' Any other connection ID updates nothing and never reaches the grid refresh
                ' below.
                Return
            End If

            ' When the grids are timer-driven, timerRefresh_Elapsed repaints them instead, and
            ' this per-field path is skipped.
            If Not isMarketDataUpdateByTimerRefresh Then
                BeginInvoke(New Action(Of String, Integer, String)(AddressOf fgMarketDataRefreshByField), Key, CInt(Fid), Value)
                ' The bid/ask grid is refreshed only when the updated contract is the one that
                ' grid currently shows.
                If Key = ContractInformation.fgBidAndAskCurrentContract Then fgBidAndAskRefresh()
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "UpdateCallBackInfo", ex, Key, CStr(Fid) & " " & Value, False)
        End Try
    End Sub

    ' Feed states: 0 disconnected, 1 connecting, 2 connected, 3 error.
    Private Sub displayWDSStatus(ByVal btn As Button, ByVal state As Integer)
        Try
            ' Feed threads call this too. A call off the button's thread re-posts itself there and
            ' returns, so the colour is always set on the UI thread.
            If btn.InvokeRequired Then btn.BeginInvoke(New Action(Of Button, Integer)(AddressOf displayWDSStatus), btn, state) : Return
            Select Case state
                Case 2 : btn.BackColor = constWDSOKColour
                Case 1 : btn.BackColor = constWDSNotReadyColour
                ' States 0 and 3, and any unknown value, all show the fail colour.
                Case Else : btn.BackColor = constWDSFailColour
            End Select
        Catch ex As Exception
            writeErrorLog("frmMain", "displayWDSStatus", ex, CStr(state), "", False)
        End Try
    End Sub
#End Region

#Region "Timer"
    ' Runs on the UI thread (SynchronizingObject = Me). Intervals are tick counts (initMainParameters).
    Private Sub timerRefresh_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles timerRefresh.Elapsed
        ' Ticks before loading finishes, or while the form is closing, are dropped without
        ' counting, so tick 1 is the first one after load.
        If Not FrmMain_Load_Finish OrElse isFormClosing Then Exit Sub
        Try
            ' The counter is raised once per tick before any job checks isTickDue. With interval
            ' 5, a job runs on ticks 5, 10, 15 and so on.
            timerTickCount += 1
            If isMarketDataUpdateByTimerRefresh AndAlso isTickDue(marketDataRefreshInteval) Then
                fgMarketDataRefreshByTimer()
                fgBidAndAskRefresh()
            End If
            If isOptionPriceUpdateByTimerRefresh AndAlso isTickDue(optionPriceRefreshInteval) Then fgOpt_PriceRefresh()
            If isForeignFuturesUpdateByTimerRefresh AndAlso isTickDue(foreignFuturesRefreshInteval) Then fgFF_PriceRefreshByTimer()
            If realTimePositions AndAlso isTickDue(accountPositionCheckingInterval) Then
                fgMarketData_AvgRefresh(True)
                fgMarketData_PLEquityRefresh()
            End If
            ' The average-price reload has its own interval, independent of realTimePositions.
            ' When both intervals fall due on the same tick, the averages and P/L refresh twice.
            If isTickDue(marketDataAvgPriceRefereshInterval) Then
                loadAveragePrice()
                fgMarketData_AvgRefresh(True)
                fgMarketData_PLEquityRefresh()
            End If
            If isTickDue(pollSystemMessageInterval) Then
                pollSystemMessage()
                txtMessage_ServiceProvider.Text = messageServiceProvider
                txtMessage_Agreement.Text = messageAgreement
            End If
            ' Both heartbeat flags are computed before either keep-alive runs, so the status
            ' button is recoloured once, after whichever keep-alives were due. The foreign
            ' heartbeat counts only while foreign futures are enabled and tradable.
            Dim beatLF As Boolean = isTickDue(heartBeatInterval)
            Dim beatFF As Boolean = FFEnabled AndAlso isFFTradable AndAlso isTickDue(heartBeatIntervalFF)
            If beatLF Then keepAlive()
            If beatFF Then keepAliveFF()
            ' The OK colour needs both webServiceStatus and webServiceStatusFF to equal "T"; any
            ' other combination shows the fail colour.
            If beatLF OrElse beatFF Then btnStatus_WebService.BackColor = If(webServiceStatus = "T" AndAlso webServiceStatusFF = "T", constWebServiceOKColour, constWebServiceFailColour)
            ' Alerts, then stop-limits, then automatic OCOs are checked in that order within one
            ' tick, each only once its ready flag is set.
            If readyToCheckAlertCollection AndAlso isTickDue(alertOrdersCheckingInterval) Then checkAlertOrders()
            If readyToCheckStopLimitCollection AndAlso isTickDue(stopLimitOrdersCheckingInterval) Then checkStopLimitOrders()
            If readyToFireAutoOCO AndAlso isTickDue(fireAutoOCOInterval) Then fireAutoOCO()
            If is20PriceDepthEnabled AndAlso isTickDue(twentyPriceDepthRefreshInteval) Then fg20PriceDepthRefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "timerRefresh_Elapsed", ex, CStr(timerTickCount), "", False)
        End Try
    End Sub

    Private Function isTickDue(ByVal interval As Integer) As Boolean
        ' An interval of 0 or less disables the job; AndAlso stops before Mod, so a zero interval
        ' never divides. Otherwise the job is due on multiples of the interval, e.g. interval 3
        ' fires at ticks 3, 6 and 9.
        Return interval > 0 AndAlso timerTickCount Mod interval = 0
    End Function

    ' Price type 0 bid, 1 ask, 2 last of a monitored contract; 0 when it has none.
    Private Function getPriceByType(ByVal contract As String, ByVal priceType As Integer) As Double
        Dim ci As ContractInformation = ContractInformation.getActiveContract(contract)
        ' An unmonitored contract yields 0, which isPriceReached treats as no price.
        If IsNothing(ci) Then Return 0
        ' Any priceType other than 0 or 1 returns the last price.
        Return If(priceType = 0, ci.contractB_P_1, If(priceType = 1, ci.contractA_P_1, ci.contractLast))
    End Function

    ' compare 0 is "<=", 1 is ">="; no price (0) or an auction bid/ask (99999) never reaches.
    Private Function isPriceReached(ByVal price As Double, ByVal compare As Integer, ByVal limitPrice As Double) As Boolean
        ' Example: with compare 1 and limit 100, prices 100 and 101 reach but 99 does not. With
        ' compare 0, a price of 0 still never reaches, even though 0 <= 100.
        Return price > 0 AndAlso price <> 99999 AndAlso If(compare = 0, price <= limitPrice, price >= limitPrice)
    End Function

    ' A reached alert is shown once and removed.
    Private Sub checkAlertOrders()
        ' Reached alerts are collected first and removed in a second loop, so
        ' alertOrdersCollection is not changed while it is being enumerated.
        Dim reached As New List(Of AlertOrder)
        For Each ao As AlertOrder In alertOrdersCollection
            If isPriceReached(getPriceByType(ao.contract, ao.priceType), ao.compare, ao.limitPrice) Then reached.Add(ao)
        Next
        For Each ao As AlertOrder In reached
            alertOrdersCollection.Remove(ao.generateKey)
            removeUnusedContract(ao.contract)
            Dim phone As String = AccountInformation.getTelephoneNumber(ao.account)
            ' The telephone number is preferred. The mobile number is used only when
            ' getTelephoneNumber returns Nothing; an empty string is kept as it is.
            If IsNothing(phone) Then phone = AccountInformation.getMobileNumber(ao.account)
            Dim frm As New frmAlert
            frm.TopMost = True
            ' The price is read again here rather than reused from the check above.
            frm.initForm(ao, getPriceByType(ao.contract, ao.priceType), phone)
            showPopUpWindow(frm)
        Next
        ' Alerts are saved and the grid redrawn once per pass, and only when at least one alert
        ' fired.
        If reached.Count > 0 Then
            saveAlertOrders()
            fgALSO_ALRefresh()
        End If
    End Sub

    ' A client stop-limit order whose condition is reached is sent and removed; if it is the stop
    ' leg of an OCO, its linked limit order is withdrawn.
    Private Sub checkStopLimitOrders()
        Dim reached As New List(Of StopLimitOrder)
        For Each slo As StopLimitOrder In stopLimitOrdersCollection
            If isPriceReached(getPriceByType(slo.conditionContract, slo.conditionPriceType), slo.conditionCompare, slo.conditionLimitPrice) Then reached.Add(slo)
        Next
        For Each slo As StopLimitOrder In reached
            stopLimitOrdersCollection.Remove(slo.generateKey)
            Try
                ' Any error from this removal is swallowed, so a missing psuedoHash entry does not
                ' stop the order from being sent.
                stopLimitOrdersCheckUniqueCollection.Remove(slo.psuedoHash)
            Catch ex As Exception
            End Try
            ' An OCORefNo of 0 means there is no linked limit order. Otherwise the mapping is
            ' dropped and the limit leg is withdrawn for OCOQuantity before the stop order itself
            ' is sent.
            If slo.OCORefNo <> 0 Then
                stopLimitOCORefNoMapping.Remove(CStr(slo.OCORefNo))
                withdrawOrder(slo.account, slo.futuresType, slo.OCORefNo, slo.OCOQuantity)
            End If
            sendStopLimitOrder(slo, "NC")
            ' The log type is "A" when stopLimitOrderType is 1, and "B" for every other type.
            addStopLimitLog("SEND", slo, If(slo.stopLimitOrderType = 1, "A", "B"))
            removeUnusedContract(slo.conditionContract)
            ' The order contract is passed separately only when it differs from the condition
            ' contract, so the same code is never released twice.
            If slo.orderContract <> slo.conditionContract Then removeUnusedContract(slo.orderContract)
        Next
        If reached.Count > 0 Then
            saveStopLimitOrders()
            fgStopLimitRefresh()
        End If
    End Sub

    ' A reached automatic OCO sends its main order and becomes a pending OCO, which
    ' updateOCOReferenceNo links to that order when it is accepted.
    Private Sub fireAutoOCO()
        Dim reached As New List(Of OCO)
        For Each c As OCO In autoOCOCollection
            If isPriceReached(getPriceByType(c.contract, c.conditionPriceType), c.conditionCompare, c.conditionPrice) Then reached.Add(c)
        Next
        For Each c As OCO In reached
            autoOCOCollection.Remove(c.generateKey)
            ' The main-order price is the MOPriceType price plus MOAdjustment when MOSide is 1,
            ' minus it otherwise. For example, price 100 with adjustment 2 gives 102 on side 1 and
            ' 98 on any other side.
            c.MOPrice = getPriceByType(c.contract, c.MOPriceType) + If(c.MOSide = 1, c.MOAdjustment, -c.MOAdjustment)
            c.status = "P"
            ' The OCO is already in OCOCollection with status "P" before sendOrder is called for
            ' its main order.
            OCOCollection.Add(c, c.generateKey)
            Dim mainOrder As New Order
            mainOrder.futuresType = c.futuresType
            mainOrder.accountNo = c.accountCode
            mainOrder.contractCode = c.contract
            mainOrder.buy = c.MOSide
            mainOrder.price = c.MOPrice
            mainOrder.orderQuantity = c.MOOrderQty
            mainOrder.orderType = 2
            sendOrder(False, mainOrder, "NC")
        Next
        If reached.Count > 0 Then
            saveAutoOCO()
            ' Both collections change together, one losing the OCO and the other gaining it, so
            ' both are saved.
            saveOCO()
            fgFuncKey_OCORefresh()
        End If
    End Sub

    ' fgOpt_Price row 1 is the underlying (market-data columns); fgOpt_PriceGrid rows from 2 hold
    ' the call (col 13) and put (col 14) codes around the strike in col 6.
    Private Sub fgOpt_PriceRefresh()
        ' Row 1 column 0 holds the underlying's code. If it is not monitored, row 1 and the
        ' theoretical prices stay unchanged, but the option rows below are still refreshed.
        Dim u As ContractInformation = ContractInformation.getActiveContract(fgOpt_Price.get_TextMatrix(1, 0))
        If Not IsNothing(u) Then
            With u
                ' Column 7 is the change, last minus previous close; bid and ask pass through
                ' aoText before display.
                setRow(fgOpt_Price, 1, .contractName, .contractOpen, .contractHigh, .contractLow, aoText(.contractB_P_1), aoText(.contractA_P_1), .contractLast, .contractLast - .contractPrevClose, "", .contractVolume, .contractPrevClose)
                ' A last price that arrived after Show re-prices the grid's theoretical prices.
                If fgOpt_PriceGridIsInit AndAlso .contractLast > 0 AndAlso .contractLast <> fgOpt_PriceGridUnderlyingPrice Then
                    fgOpt_PriceGridUnderlyingPrice = .contractLast
                    optTheoRefresh()
                End If
            End With
        End If
        With fgOpt_PriceGrid
            ' Drawing is suspended while the cells are written and restored after the loop, so the
            ' grid repaints once per refresh.
            .Redraw = RedrawSettings.flexRDNone
            For r As Integer = 2 To .Rows - 1
                ' A blank or unmonitored code skips that side of the row only; the other side is
                ' still written.
                Dim c As ContractInformation = ContractInformation.getActiveContract(.get_TextMatrix(r, 13))
                Dim p As ContractInformation = ContractInformation.getActiveContract(.get_TextMatrix(r, 14))
                If Not IsNothing(c) Then
                    Dim v() As Object = {c.contractLast, c.contractB_Q_1, aoText(c.contractB_P_1), aoText(c.contractA_P_1), c.contractA_Q_1}
                    ' The call side fills columns 1-5 with last, bid quantity, bid, ask and ask
                    ' quantity.
                    For i As Integer = 0 To 4 : .set_TextMatrix(r, 1 + i, CStr(v(i))) : Next
                End If
                If Not IsNothing(p) Then
                    Dim v() As Object = {p.contractB_Q_1, aoText(p.contractB_P_1), aoText(p.contractA_P_1), p.contractA_Q_1, p.contractLast}
                    ' The put side fills columns 7-11 in mirrored order: bid quantity, bid, ask,
                    ' ask quantity, last.
                    For i As Integer = 0 To 4 : .set_TextMatrix(r, 7 + i, CStr(v(i))) : Next
                End If
            Next
            .Redraw = RedrawSettings.flexRDDirect
        End With
    End Sub

    ' Row 1 holds the totals (orders, quantity per side), rows 2-21 the 20 levels, on this form or
    ' on frm20Price while the view is ejected.
    Private Sub fg20PriceDepthRefresh()
        Dim depth As ContractInformation20PriceDepth = ContractInformation20PriceDepth.current20PriceDepthContract
        If IsNothing(depth) Then Exit Sub
        ' The target grid is chosen on every refresh, so ejecting or docking the view takes effect
        ' on the next due tick.
        Dim fg As AxVSFlex7N.AxVSFlexGrid = If(Price20Depth_Eject, frm20Price.getInstance().fg20PriceDepth, fg20PriceDepth)
        With depth
            fg.Redraw = RedrawSettings.flexRDNone
            ' Rows is forced to 22 (header, totals and 20 levels), so rows 2 to 21 exist before
            ' the loop writes them.
            fg.Rows = 22
            setRow(fg, 1, .bidTotalOrder, .bidTotalQuantity, "", "", .askTotalQuantity, .askTotalOrder)
            For i As Integer = 0 To 19
                setRow(fg, i + 2, .bidOrder(i), .bidQuantity(i), .bidPrice(i), .askPrice(i), .askQuantity(i), .askOrder(i))
            Next
            fg.Redraw = RedrawSettings.flexRDDirect
        End With
        ' The power bars are recalculated after every depth repaint.
        change20PriceDepthPowerBars(False)
    End Sub
#End Region

#Region "Order and dialog callbacks"
    ' Keeps the server stop list in step: an order message about a server stop reloads the list
    ' (SONO has just reloaded it).
    Private Sub StopOrder_CallBack(ByVal status As String, ByVal odr As Order)
        Try
            ' For "SONO" the list has already been reloaded, so only the grid is refreshed.
            If status <> "SONO" Then
                If IsNothing(stopLimitServerOrdersCollection) Then Exit Sub
                ' Messages that match no server stop order, by either orderNo or referenceNo,
                ' leave the list and the grid untouched.
                If Not (stopLimitServerOrdersCollection.Contains(CStr(odr.orderNo)) OrElse stopLimitServerOrdersCollection.Contains(CStr(odr.referenceNo))) Then Exit Sub
                RecoverServerStopOrder()
            End If
            fgStopLimitRefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "StopOrder_CallBack", ex, status, "", False)
        End Try
    End Sub

    ' localForeign 1: a local code; 2: "market/contract", shown by its FF request key.
    Private Sub notifiedFromSearchContract(ByVal searchFrom As String, ByVal localForeign As Integer, ByVal rawContractName As String)
        Try
            Dim contract As String = rawContractName
            Dim key As String = rawContractName
            If localForeign = 2 Then
                ' Example: "MKT/ABC1" gives contract "ABC1" and key generateFFRequestKey("MKT",
                ' "ABC1"). For local codes, contract and key stay the raw name.
                contract = rawContractName.Substring(rawContractName.LastIndexOf("/") + 1)
                key = ContractInformation.generateFFRequestKey(rawContractName.Substring(0, rawContractName.LastIndexOf("/")), contract)
            End If
            Select Case searchFrom
                Case searchFromEnterOrder, searchFromBidAndAsk
                    ' Without AllowFFMonitor, a foreign contract is not put into the bid/ask grid
                    ' and a message is shown, but changeDisplayContract still runs for both kinds.
                    If localForeign = 2 AndAlso Not AllowFFMonitor Then
                        MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        change5BidAskPriceGrid(key)
                    End If
                    changeDisplayContract(contract)
                ' The remaining sources receive only the contract code, without its market prefix,
                ' in their matching entry box.
                Case searchFromStopLimitServerCondition : txtStopLimit_ServerConditionContract.Text = contract
                Case searchFromStopLimitServerOrder : txtStopLimit_ServerOrderContract.Text = contract
                Case searchFromStopLimitServerBasicCondition : txtStopLimit_ServerBasicConditionContract.Text = contract
                Case searchFromStopLimitBasicCondition : txtStopLimit_BasicConditionContract.Text = contract
                Case searchFromStopLimitAdvancedCondition : txtStopLimit_AdvancedConditionContract.Text = contract
                Case searchFromStopLimitAdvancedOrder : txtStopLimit_AdvancedOrderContract.Text = contract
                Case searchFromAlert : txtALSO_ALContract.Text = contract
                Case searchFromStoredOrder : txtALSO_SOContract.Text = contract
            End Select
        Catch ex As Exception
            writeErrorLog("frmMain", "notifiedFromSearchContract", ex, searchFrom, rawContractName, False)
        End Try
    End Sub

    Private Sub notifiedFromSearchAccount(ByVal searchFrom As String, ByVal accountCode As String)
        Try
            ' The chosen account goes to the field of whichever screen opened the search; unknown
            ' sources are ignored.
            Select Case searchFrom
                Case searchFromEnterOrder : changeDisplayAccount(accountCode)
                Case searchFromForeignFuturesPositions
                    cboFFP_AvgAC.Text = accountCode
                    ' PerformClick displays the positions for the chosen account at once, without
                    ' a second click.
                    btnFFP_AvgDisplay.PerformClick()
                Case searchFromMarketDataAvg : cboMarketData_AvgAC.Text = accountCode
                Case searchFromStopLimitServerOrder : cboStopLimit_ServerOrderAC.Text = accountCode
                Case searchFromStopLimitServerBasicOrder : cboStopLimit_ServerBasicOrderAC.Text = accountCode
                Case searchFromStopLimitBasicOrder : cboStopLimit_BasicOrderAC.Text = accountCode
                Case searchFromStopLimitAdvancedOrder : cboStopLimit_AdvancedOrderAC.Text = accountCode
                Case searchFromAlert : cboALSO_ALAC.Text = accountCode
                Case searchFromStoredOrder : cboALSO_SOAC.Text = accountCode
                ' The account is written into column 1 of the settings row selected last.
                Case searchFromUserSettings : fgSettings_AC.set_TextMatrix(fgSettings_ACLastSeletedRowIndex, 1, accountCode)
            End Select
        Catch ex As Exception
            writeErrorLog("frmMain", "notifiedFromSearchAccount", ex, searchFrom, accountCode, False)
        End Try
    End Sub

    ' After the shared print window closes, the printed order list is brought back to the front.
    Private Sub notifiedFromPrint(ByVal printFrom As String)
        Try
            ' Other print sources only bring the form back to the front.
            Select Case printFrom
                Case printFromLocalFutures : tabOrderType.SelectedTab = tabOrderType_Local
                Case printFromForeignFutures : tabOrderType.SelectedTab = tabOrderType_Foreign
            End Select
            Me.Activate()
        Catch ex As Exception
            writeErrorLog("frmMain", "notifiedFromPrint", ex, printFrom, "", False)
        End Try
    End Sub

    Private Sub notifiedFromOrderConfirmation(ByVal confirmed As Boolean, ByVal confirmedOrder As Order)
        Try
            ' A declined confirmation sends nothing.
            If confirmed Then sendOrder(False, confirmedOrder, "NC")
        Catch ex As Exception
            writeErrorLog("frmMain", "notifiedFromOrderConfirmation", ex, "", "", True)
        End Try
    End Sub

    Private Sub notifiedFromOrderCancel(ByVal action As Integer, ByVal accountCode As String, ByVal contract As String, ByVal originalBuySell As Integer, ByVal originalOrderType As Integer, ByVal futuresType As String, ByVal orderNo As Integer, ByVal originalQuantity As Integer, ByVal newQuantity As Integer, ByVal originalPrice As Double, ByVal newPrice As Double)
        Try
            ' Actions other than amend and withdraw are ignored.
            If action = frmOrderCancel.ACTION_AMEND Then
                amendOrder(accountCode, contract, originalBuySell, originalOrderType, futuresType, orderNo, originalQuantity, newQuantity, originalPrice, newPrice)
            ElseIf action = frmOrderCancel.ACTION_WITHDRAW Then
                ' A result of 0 or less is reported and the order stays unmarked; a positive
                ' result marks the order as cancelled through setJustEnteredOrderAsCancel.
                If withdrawOrder(accountCode, futuresType, orderNo, originalQuantity) <= 0 Then
                    MessageBox.Show(langString(47), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Order.setJustEnteredOrderAsCancel(orderNo)
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "notifiedFromOrderCancel", ex, CStr(orderNo), "", True)
        End Try
    End Sub
#End Region

End Class
