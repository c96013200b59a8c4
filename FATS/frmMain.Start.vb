Option Strict Off
Option Explicit On

' frmMain's load and close.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the field-update callback is registered before connectToSlingShot2 so
    ''' updates arriving on connection have a receiver. Order grids are filled only after the
    ''' contract notifications and component contents are set up. isFormInitializing stays True
    ''' until the very end.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            isFormInitializing = True
            Col_PopUp_EnterOrder = New Collection
            orderDoneNotificationFormCollecion = New Collection
            initComponentsLayouts()
            initComponentsLanguage()

            initSlingShot2Parameters()
            SLSFieldUpdateCallBack = AddressOf SLS_concreteUpdateCallBack
            SLS_SetUpdateCallBack(SLSFieldUpdateCallBack)
            connectToSlingShot2()
            SLSStatusUpdateCallBack = AddressOf SLS_concreteStatusCallBack
            ' Each connection ID of zero or less is skipped, so only connections with a positive
            ' ID get the status callback.
            For Each connID As Integer In New Integer() {connIDIndex, connIDLocalFutures, connIDOption, connIDFUTADV, connIDFFADV, connIDLocalFutures20}
                If connID > 0 Then SLS_SetStatus(connID, SLSStatusUpdateCallBack)
            Next

            addKeepAliveContracts()
            ' Every key of requestHashTable gets a futures notification; the FF list is used only
            ' when FF is both enabled and tradable.
            If Not IsNothing(requestHashTable) Then
                For Each key As Object In requestHashTable.Keys
                    addFuturesNotification(CStr(key))
                Next
            End If
            If FFEnabled AndAlso isFFTradable AndAlso Not IsNothing(requestListFF) Then
                For Each key As Object In requestListFF.Keys
                    addFuturesNotificationFF(CStr(key))
                Next
            End If

            initComponentsContents()
            changeMarketDataContracts(-1)
            ' defaultContracts is a 1-based Collection, so item 1 is its first contract.
            If Not IsNothing(defaultContracts) AndAlso defaultContracts.Count > 0 Then change5BidAskPriceGrid(defaultContracts(1))

            ' The order grids, order-type tab and OCO keys are refreshed only when recoverAllOrder
            ' reports True. Server stop orders are recovered and their grid refreshed either way.
            If recoverAllOrder() Then
                fgOrderRefreshMain(True, True, True, True)
                If FFEnabled AndAlso isFFTradable Then fgOrderRefreshMainFF(True, True, True)
                tabOrderTypeRefresh()
                fgFuncKey_OCORefresh()
            End If
            RecoverServerStopOrder()
            fgStopLimitRefresh()

            ' The chart tab is removed unless both the program-wide and the user chart flags are
            ' set.
            If isChartEnabled AndAlso UserIsChartEnabled Then
                chartFinishedInitialized = True
                initChartCandleObjects()
                chartRedraw(chartCurrentContract)
            Else
                tabMain.TabPages.Remove(tabChart)
            End If

            ' These ready flags and FrmMain_Load_Finish are set only when the whole load succeeds.
            readyToCheckAlertCollection = True
            readyToCheckStopLimitCollection = True
            readyToFireAutoOCO = True
            timerRefresh.Interval = timerInterval
            isFormInitializing = False
            FrmMain_Load_Finish = True
        Catch ex As Exception
            ' On failure the initializing flag is still cleared, but the ready flags and
            ' FrmMain_Load_Finish keep their previous values.
            isFormInitializing = False
            writeErrorLog("frmMain", "frmMain_Load", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            Display_PopUp10_LocationSize()
        Catch ex As Exception
            writeErrorLog("frmMain", "frmMain_Shown", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' The timers are stopped before saving so that no refresh tick runs while settings and
            ' orders are being written. The saves run in order, and an exception in one skips the
            ' steps after it.
            isFormClosing = True
            timerRefresh.Stop()
            timerOpt_ChangeComponents.Stop()
            SaveFormLocationSize()
            saveUserSettings()
            saveGlobalSettings()
            saveChartSettings()
            saveAlertOrders()
            saveStopLimitOrders()
            saveOCO()
            saveAutoOCO()
            saveStoredOrders()
            disconnctFromWDS()
            modMainForm.finalize()
        Catch ex As Exception
            writeErrorLog("frmMain", "frmMain_FormClosing", ex, "", "", False)
        End Try
        ' This call has its own Try, so it runs even when the block above failed; its exceptions
        ' are ignored.
        Try
            writeProcessIDToRegistry("FATS", -1)
        Catch ex As Exception
        End Try
    End Sub

End Class
