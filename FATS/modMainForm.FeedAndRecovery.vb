' Sets up the market-data feed side of the main form: it resolves server addresses and field lists
' for each feed, opens the feed connections, pauses and resumes updates for a contract, and
' rebuilds the order and OCO state from the server. initSlingShot2Parameters must run before
' connectToSlingShot2, because the connect calls read the WDSIP* addresses it fills in. Those
' connection IDs are then used by the pause, resume and notification routines. recoverAllOrder
' clears and refills the shared Order collections and then calls rematchOCO. rematchOCO relinks
' stop-limit and OCO entries to the recovered orders through updateStopLimitOCOReferenceNo and
' drops the entries it cannot match.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports System.IO

Partial Module modMainForm
    
    'local instant market futures variable
    
    'Index variable
    
    'local adv futures variable
    
    'stock futures variable
    
    'foreign futures adv variable
    
    Public Sub initSlingShot2Parameters()
        ' Main address, used by local futures, stock futures, index and futures adv; the other
        ' feeds each look up their own address below.
        Dim wdsip As String
        Dim CSV As ArrayList
        
        Dim objconnector_LF As RM_FATS.RMService

        ' The outer Try only guards the field-list setup; an exception there is logged and leaves
        ' the remaining feed parameters unset.
        Try
            Try
                objconnector_LF = modConnector_LF.getInstance()
                wdsip = objconnector_LF.GetWDSIP("FATS", programMode)

                ' An empty reply or the literal "TIMEOUT" from the service falls back to a
                ' hard-coded default address.
                If wdsip = "" Or wdsip = "TIMEOUT" Then
                    wdsip = "http://203.0.113.14:80"
                Else
                    If Not wdsip.StartsWith("http") Then
                        wdsip = "http://" & wdsip
                    End If
                    If Not wdsip.EndsWith(":80") Then
                        wdsip = wdsip & ":80"
                    End If
                End If

            Catch ex As Exception
                ' A failed service call is logged and also falls back to the default, so wdsip
                ' always holds some value after this block.
                writeErrorLog("modmainform", "initSlingShot2Parameters", ex, "", "", True)
                wdsip = "http://203.0.113.14:80"
            End Try

            If System.IO.File.Exists("WDSIP.CFG") Then
                Try
                    configFileWeb = New ConfigFile("WDSIP.CFG")
                    configFileWeb.loadFile()

                    Dim wdsipConfig As String = ""
                    wdsipConfig = configFileWeb.getValue("WDSIP")

                    ' Any exception while reading the file is swallowed, and the address from the
                    ' service stays in use.
                    If wdsipConfig.Length > 0 And Not IsNothing(wdsipConfig) Then
                        wdsip = wdsipConfig
                    End If
                Catch ex As Exception

                End Try
            End If

            'local - instant market futures
            CSV = New ArrayList(parsedInput("1 - 42, 201"))
            ' The range-and-list string is passed to parsedInput, and the result becomes an Int32
            ' array of field IDs that is handed to the feed when records are monitored.
            localFuturesFID = CSV.ToArray(GetType(System.Int32))
            FUTURES_FEED = "HKFEFeed"
            WDSIPLocalFutures = wdsip

            'local - stock futures
            CSV = New ArrayList(parsedInput("1 - 42, 201"))
            ' Stock futures share the local futures feed name, field list and address, so pause
            ' and resume treat their contracts under the FUTURES_FEED branch.
            stockFuturesFID = CSV.ToArray(GetType(System.Int32))
            STOCK_FUTURES_FEED = "HKFEFeed"
            WDSIPStockFutures = wdsip

            'foreign futures
            Dim wdsip_ff As String

            ' Same lookup-normalise-fallback pattern as the main address, using the "FATS_FFPrice"
            ' key and its own default; the error log is tagged so the failing lookup can be told
            ' apart.
            Try
                objconnector_LF = modConnector_LF.getInstance()
                wdsip_ff = objconnector_LF.GetWDSIP("FATS_FFPrice", programMode)

                If wdsip_ff = "" Or wdsip_ff = "TIMEOUT" Then
                    wdsip_ff = "http://203.0.113.31:80"
                Else
                    If Not wdsip_ff.StartsWith("http") Then
                        wdsip_ff = "http://" & wdsip_ff
                    End If
                    If Not wdsip_ff.EndsWith(":80") Then
                        wdsip_ff = wdsip_ff & ":80"
                    End If
                End If

            Catch ex As Exception
                writeErrorLog("modmainform", "initSlingShot2Parameters", ex, "WDSIP_FFPrice_ERROR", "", True)
                wdsip_ff = "http://203.0.113.31:80"
            End Try

            CSV = Nothing
            ' Foreign futures use one field list and one address for both feed names below.
            CSV = New ArrayList(parsedInput("4,3,1,30,31,9,5,6,15-16, 13,7,8,47,51,33-40,56-83,11"))
            foreignFuturesFID = CSV.ToArray(GetType(System.Int32))
            ' Foreign futures contracts can arrive on either of these two feed names; pause and
            ' resume accept both.
            FF_FEED_SIMEX = "SIMEXFeeder"
            FF_FEED_PATS = "PATSFeeder"
            WDSIPForeignFutures = wdsip_ff

            'index
            CSV = Nothing
            ' Index uses the main address.
            CSV = New ArrayList(parsedInput("1-8,201"))
            indexFID = CSV.ToArray(GetType(System.Int32))
            INDEX_FEED = "indexFeeder"
            WDSIPIndex = wdsip

            'local futures adv
            CSV = Nothing
            ' Futures adv monitors a single field, requested per account by
            ' addFuturesNotification.
            CSV = New ArrayList(parsedInput("1"))
            FUTADVFID = CSV.ToArray(GetType(System.Int32))
            FUTADV_FEED = "FUTADVNET"
            WDSIPFUTADV = wdsip

            'foreign futures adv
            Dim wdsip_ffadv As String

            ' Foreign futures adv gets its own address from the "FATS_FF" key, which
            ' connectToSlingShot2 uses for connIDFFADV.
            Try
                objconnector_LF = modConnector_LF.getInstance()
                wdsip_ffadv = objconnector_LF.GetWDSIP("FATS_FF", programMode)

                If wdsip_ffadv = "" Or wdsip_ffadv = "TIMEOUT" Then
                    wdsip_ffadv = "http://203.0.113.12:80"
                Else
                    If Not wdsip_ffadv.StartsWith("http") Then
                        wdsip_ffadv = "http://" & wdsip_ffadv
                    End If

                    If Not wdsip_ffadv.EndsWith(":80") Then
                        wdsip_ffadv = wdsip_ffadv & ":80"
                    End If
                End If

            Catch ex As Exception
                writeErrorLog("modmainform", "initSlingShot2Parameters", ex, "WDSIP_FF_ERROR", "", True)
                wdsip_ffadv = "http://203.0.113.12:80"
            End Try

            CSV = Nothing
            CSV = New ArrayList(parsedInput("1"))
            FFADVFID = CSV.ToArray(GetType(System.Int32))
            FFADV_FEED = "FFADVNET"
            WDSIPFFADV = wdsip_ffadv

            ' Address for the 20 price depth feed, looked up under "FATS_20PD" with its own
            ' fallback.
            Dim wdsip_lf20 As String

            Try
                objconnector_LF = modConnector_LF.getInstance()
                wdsip_lf20 = objconnector_LF.GetWDSIP("FATS_20PD", programMode)

                If wdsip_lf20 = "" Or wdsip_lf20 = "TIMEOUT" Then
                    wdsip_lf20 = "http://203.0.113.9:80"
                Else
                    If Not wdsip_lf20.StartsWith("http") Then
                        wdsip_lf20 = "http://" & wdsip_lf20
                    End If
                    If Not wdsip_lf20.EndsWith(":80") Then
                        wdsip_lf20 = wdsip_lf20 & ":80"
                    End If
                End If

            Catch ex As Exception
                writeErrorLog("modmainform", "initSlingShot2Parameters", ex, "WDSIP_20PD_ERROR", "", True)
                wdsip_lf20 = "http://203.0.113.9:80"
            End Try

            CSV = Nothing
            ' Depth fields are numbered 301 to 914, a range separate from the 1–42 and 201 used by
            ' the other local feeds.
            CSV = New ArrayList(parsedInput("301-914"))
            localFutures20FID = CSV.ToArray(GetType(System.Int32))
            FUTURES_20DEPTH_FEED = "HKFE20PD"
            WDSIPLocalFutures20 = wdsip_lf20

        Catch ex As Exception
            ' Logged only; whatever was assigned before the failure stays set.
            writeErrorLog("modMainForm", "initSlingShot2Parameters", ex, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets refresh and checking intervals as fixed values, then enforces lower bounds on several
    ''' of them in the Finally block.
    ''' </summary>
    Public Sub initMainParameters()
        Dim Value As String = ""
        Dim msg As String = ""

        Try
            '========================================
            'Market Data
            '========================================
            isMarketDataUpdateByTimerRefresh = True
            ' These refresh intervals are plain counts, not divided by timerInterval like the
            ' values further down.
            marketDataRefreshInteval = 5


            '========================================
            'Option Price
            '========================================
            isOptionPriceUpdateByTimerRefresh = True
            optionPriceRefreshInteval = 10


            '========================================
            'Foreign Futures
            '========================================
            isForeignFuturesUpdateByTimerRefresh = True
            foreignFuturesRefreshInteval = 15

            ''All,etc - Legacy code
            marketDataAvgPriceRefereshInterval = 420000 / (timerInterval)
            ' Each period is given in milliseconds and divided by timerInterval to express it as a
            ' number of timer intervals; for example, 300000 / 100 gives 3000.
            pollSystemMessageInterval = 300000 / (timerInterval)
            heartBeatInterval = 300000 / (timerInterval)
            heartBeatIntervalFF = 300000 / (timerInterval)

            alertOrdersCheckingInterval = 10
            stopLimitOrdersCheckingInterval = 5
            fireAutoOCOInterval = 5

            ' With a timerInterval of 100, the depth refresh comes to 5 intervals and the position
            ' check to 20.
            twentyPriceDepthRefreshInteval = 500 / (timerInterval)
            accountPositionCheckingInterval = 2000 / (timerInterval)

            ' Exit Sub inside Try still runs Finally, so the bounds below are applied on every
            ' path.
            Exit Sub
        Catch ex As Exception
            writeErrorLog("modMainForm", "initMainParameters", ex, Value, msg, False)
            Exit Sub
        Finally
            ' The minimums hold even if an exception stopped the assignments above partway and
            ' left earlier values in place.
            If marketDataRefreshInteval < 1 Then
                marketDataRefreshInteval = 1
            End If
            ' Values at or below the floor are set to it, so optionPriceRefreshInteval is at least
            ' 8 and foreignFuturesRefreshInteval at least 10.
            If optionPriceRefreshInteval <= 8 Then
                optionPriceRefreshInteval = 8
            End If
            If foreignFuturesRefreshInteval <= 10 Then
                foreignFuturesRefreshInteval = 10
            End If
            ' A computed average-price interval below 3000 is raised to 3000; with a timerInterval
            ' of 100, 420000 / 100 = 4200 is kept as is.
            If marketDataAvgPriceRefereshInterval < 3000 Then
                marketDataAvgPriceRefereshInterval = 3000
            End If
            If alertOrdersCheckingInterval < 10 Then
                alertOrdersCheckingInterval = 10
            End If
            If stopLimitOrdersCheckingInterval < 5 Then
                stopLimitOrdersCheckingInterval = 5
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Opens one feed connection per feed using the addresses from initSlingShot2Parameters, so
    ''' that method must have run first. Index, foreign futures adv and 20-depth connections are
    ''' opened only when their flags allow it.
    ''' </summary>
    Public Sub connectToSlingShot2()
        If isIndexAllowed Then connIDIndex = SLS_ConnectWDS(WDSIPIndex, " ")
        connIDLocalFutures = SLS_ConnectWDS(WDSIPLocalFutures, " ")
        ' The option connection is a second connection to the local futures address; pause and
        ' resume send non-five-character contract names on the futures feed to it.
        connIDOption = SLS_ConnectWDS(WDSIPLocalFutures, " ")
        connIDFUTADV = SLS_ConnectWDS(WDSIPFUTADV, " ")
        If FFEnabled And isFFTradable Then connIDFFADV = SLS_ConnectWDS(WDSIPFFADV, " ")
        If is20PriceDepthEnabled Then connIDLocalFutures20 = SLS_ConnectWDS(WDSIPLocalFutures20, " ")
    End Sub

    ''' <summary>
    ''' Stops feed updates for an active contract by choosing the connection that matches its feed,
    ''' then marks the contract paused.
    ''' </summary>
    Public Sub pauseUpdateContract(ByRef contractName As String)
        Dim contract As ContractInformation

        contract = ContractInformation.getActiveContract(contractName)
        If Not IsNothing(contract) Then
            If contract.contractFeed = FUTURES_FEED Then
                ' On the futures feed, a five-character name goes to the local futures connection;
                ' any other length goes to the option connection.
                If contract.contractName.Length = 5 Then
                    SLS_PauseUpdate(connIDLocalFutures, contract.contractFeed, contract.contractName)
                Else
                    SLS_PauseUpdate(connIDOption, contract.contractFeed, contract.contractName)
                End If
            ElseIf contract.contractFeed = INDEX_FEED Then
                SLS_PauseUpdate(connIDIndex, contract.contractFeed, contract.contractName)
            ElseIf contract.contractFeed = FF_FEED_SIMEX Or contract.contractFeed = FF_FEED_PATS Then
                SLS_PauseUpdate(connIDForeignFutures, contract.contractFeed, contract.contractName)
            End If
            ' The flag is set even when the feed name matches none of the branches, so
            ' resumeUpdateContract will later treat the contract as paused.
            contract.contractIsPaused = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of pauseUpdateContract: it uses the same feed-to-connection routing and acts only on
    ''' contracts whose paused flag is set.
    ''' </summary>
    Public Sub resumeUpdateContract(ByRef contractName As String)
        Dim contract As ContractInformation

        contract = ContractInformation.getActiveContract(contractName)
        If Not IsNothing(contract) Then
            If contract.contractIsPaused Then
                If contract.contractFeed = FUTURES_FEED Then
                    If contract.contractName.Length = 5 Then
                        SLS_ResumeUpdate(connIDLocalFutures, contract.contractFeed, contract.contractName)
                    Else
                        SLS_ResumeUpdate(connIDOption, contract.contractFeed, contract.contractName)
                    End If
                ElseIf contract.contractFeed = INDEX_FEED Then
                    SLS_ResumeUpdate(connIDIndex, contract.contractFeed, contract.contractName)
                ElseIf contract.contractFeed = FF_FEED_SIMEX Or contract.contractFeed = FF_FEED_PATS Then
                    SLS_ResumeUpdate(connIDForeignFutures, contract.contractFeed, contract.contractName)
                End If
                contract.contractIsPaused = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Subscribes to the futures adv record keyed by account name on connIDFUTADV, so
    ''' connectToSlingShot2 must have opened that connection.
    ''' </summary>
    Public Sub addFuturesNotification(ByVal accountName As String)
        SLS_MonitorRecord(connIDFUTADV, FUTADV_FEED, accountName, FUTADVFID)
    End Sub

    ''' <summary>
    ''' Foreign futures counterpart; connIDFFADV exists only if connectToSlingShot2 ran with
    ''' FFEnabled and isFFTradable set.
    ''' </summary>
    Public Sub addFuturesNotificationFF(ByVal key As String)
        SLS_MonitorRecord(connIDFFADV, FFADV_FEED, key, FFADVFID)
    End Sub

    ''' <summary>
    ''' Reloads all local futures orders from the server into the Order collections, optionally
    ''' recovers foreign futures orders, then relinks OCO entries. Returns True on success and False
    ''' if any step throws; orders added before a failure stay in the collections.
    ''' </summary>
    Public Function recoverAllOrder() As Boolean
        Try
            Dim account As AccountInformation
            Dim i As Long

            Dim newOrder As Order
            Dim objConnector_LF As RM_FATS.RMService
            Dim lastIndex As Integer
            Dim results As String
            Dim splitResults() As String
            Dim count_ As Integer
            Dim temp As DateTime

            ' Raised for the whole recovery; the Finally block clears it even when an exception
            ' occurs.
            isRecoveringOrder = True
            If isLFTradable Then
                objConnector_LF = modConnector_LF.getInstance()

                ' Count is read once when the loop starts and index 1 is removed each time, which
                ' empties the 1-based Collection.
                For i = 1 To Order.pendingCollection.Count
                    Order.pendingCollection.Remove(1)
                Next
                For i = 1 To Order.needApprovalCollection.Count
                    Order.needApprovalCollection.Remove(1)
                Next
                For i = 1 To Order.outstandingCollection.Count
                    Order.outstandingCollection.Remove(1)
                Next
                For i = 1 To Order.doneCollection.Count
                    Order.doneCollection.Remove(1)
                Next

                For i = 1 To AccountInformation.accountsCollection.Count
                    account = AccountInformation.accountsCollection.Item(i)
                    ' Only accounts with status "A" that are flagged as having orders are queried.
                    If account.status = "A" AndAlso account.haveOrder Then
                        results = objConnector_LF.RecoverOrders(account.accountCode)

                        ' The reply is one flat list of 18 fields per order, joined by "~:~".
                        splitResults = Split(results, "~:~")
                        lastIndex = UBound(splitResults, 1)

                        ' Record count from the last index: 36 fields give lastIndex 35, and
                        ' (35-17)/18 = 1, so records 0 and 1 are read. An empty reply splits into
                        ' one element, so lastIndex is 0, -17/18 rounds to -1, and the loop does
                        ' not run.
                        For count_ = 0 To (lastIndex - 17) / 18
                            newOrder = New Order

                            With newOrder
                                ' A non-numeric field makes CLng or CDbl throw, which ends the
                                ' whole recovery through the outer Catch.
                                .orderNo = CLng(splitResults(18 * count_))
                                If .orderNo > uniqueKeyLargestOrderNumber Then
                                    uniqueKeyLargestOrderNumber = .orderNo
                                End If
                                .accountNo = splitResults(18 * count_ + 1)
                                .contractCode = splitResults(18 * count_ + 2)

                                ' The timestamp is cut down to its time part, e.g. "02:15:30 PM";
                                ' AllowInnerWhite tolerates the two spaces in the pattern. If
                                ' parsing fails, the raw text is kept.
                                If splitResults(18 * count_ + 3).Trim.Length > 0 Then
                                    Try
                                        temp = DateTime.ParseExact(splitResults(18 * count_ + 3), "MM/d/yyyy  hh\:mm\:ss tt", _
                                            System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowInnerWhite)
                                        .orderTime = temp.ToString("hh\:mm\:ss tt", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                                    Catch ex As Exception
                                        .orderTime = splitResults(18 * count_ + 3)
                                    End Try
                                Else
                                    .orderTime = splitResults(18 * count_ + 3)
                                End If
                                .buy = CLng(splitResults(18 * count_ + 4))
                                .price = CDbl(splitResults(18 * count_ + 5))
                                .orderQuantity = CLng(splitResults(18 * count_ + 6))
                                .partialQuantity = CLng(splitResults(18 * count_ + 7))
                                If splitResults(18 * count_ + 8).Trim.Length > 0 Then
                                    Try
                                        temp = DateTime.ParseExact(splitResults(18 * count_ + 8), "MM/d/yyyy  hh\:mm\:ss tt", _
                                            System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowInnerWhite)
                                        .executedTime = temp.ToString("hh\:mm\:ss tt", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                                    Catch ex As Exception
                                        .executedTime = splitResults(18 * count_ + 8)
                                    End Try
                                Else
                                    .executedTime = splitResults(18 * count_ + 8)
                                End If
                                ' Status joins fields 9 and 13, and the Select Case below matches
                                ' on the combined value.
                                .status = splitResults(18 * count_ + 9) & splitResults(18 * count_ + 13)
                                .AECode = splitResults(18 * count_ + 10)
                                .referenceNo = CLng(splitResults(18 * count_ + 11))
                                .executedPrice = CDbl(splitResults(18 * count_ + 12))
                                .inputBy = splitResults(18 * count_ + 14)
                                .withdrawnBy = splitResults(18 * count_ + 15)
                                .orderType = CLng(splitResults(18 * count_ + 16))
                                .message = splitResults(18 * count_ + 17)
                                .futuresType = "L"
                            End With

                            ' The last argument chooses the target collection. rematchOCO reads 1
                            ' as pending and 2 as outstanding; 3 is used only for supervisor
                            ' approval. A status not listed here is not added anywhere.
                            Select Case newOrder.status
                                Case "OPNO"
                                    Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 1)
                                Case "PANO"
                                    ' Supervisors route PANO orders to collection 3, except for
                                    ' account TESTING1, whose orders go to pending like everyone
                                    ' else's.
                                    If isSupervisor AndAlso Not newOrder.accountNo.Trim.ToUpper.Equals("TESTING1") Then
                                        Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 3)
                                    Else
                                        Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 1)
                                    End If
                                Case "OPOG"
                                    Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 1)
                                Case "OSOG"
                                    Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 2)
                                Case "RJOG"
                                    Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 4)
                                Case "PDOG"
                                    Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 2)
                                Case "WDOG"
                                    Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 4)
                                Case "DNOG"
                                    Order.addOrderToCollections(newOrder.futuresType, newOrder, CStr(newOrder.orderNo), 4)
                            End Select

                            newOrder = Nothing
                        Next
                    End If
                Next
            End If

            ' A failure while recovering foreign futures orders is logged, so the local orders
            ' already loaded stay and the function still returns True.
            Try
                ' Retrieve All Foreign Futures Order
                If FFEnabled And isFFTradable Then _recoverAllOrderFF()
            Catch ex As Exception
                writeErrorLog("modMainForm", "recoverAllOrder", ex, "recoverAllOrderFF", "", True)
            End Try

            ' Reached only after every account is processed without an exception.
            recoverAllOrder = True

            ' Cleared before rematchOCO runs, so the relinking happens with recovery already
            ' marked finished.
            isRecoveringOrder = False
            If isSpecialFunctionOCOEnabled Then rematchOCO()
        Catch ex As Exception
            recoverAllOrder = False
            writeErrorLog("modMainForm", "recoverAllOrder", ex, "", "", True)
        Finally
            isRecoveringOrder = False
        End Try

    End Function

    ''' <summary>
    ''' Reattaches stop-limit OCO entries to recovered pending and outstanding local orders,
    ''' activates OCO for outstanding orders, then drops stop-limit entries that stayed unmatched
    ''' and OCO entries whose status is not "A".
    ''' </summary>
    Private Sub rematchOCO()
        Dim i As Integer
        Dim newOrder As Order
        Try
            ' Only pending orders with status OPNO or OPOG are relinked; outstanding orders below
            ' are relinked without a status check.
            For i = 1 To Order.pendingCollection.Count
                newOrder = Order.getOrderFromCollections("L", i, 1)
                With newOrder
                    If .status = "OPNO" Or .status = "OPOG" Then
                        updateOCOReferenceNo(.futuresType, .orderNo, .price, .buy, .orderQuantity, .accountNo)

                        If updateStopLimitOCOReferenceNo(.futuresType, .orderNo, .price, .buy, .orderQuantity, .accountNo) Then
                            newOrder.isOCO = True
                        End If
                    End If
                End With
            Next
            For i = 1 To Order.outstandingCollection.Count
                newOrder = Order.getOrderFromCollections("L", i, 2)
                updateOCOReferenceNo(newOrder.futuresType, newOrder.orderNo, newOrder.price, newOrder.buy, newOrder.orderQuantity, newOrder.accountNo)

                If updateStopLimitOCOReferenceNo(newOrder.futuresType, newOrder.orderNo, newOrder.price, newOrder.buy, newOrder.orderQuantity, newOrder.accountNo) Then
                    newOrder.isOCO = True
                End If

                ' Only outstanding orders get their OCO activated.
                activateOCO(newOrder.futuresType, newOrder.orderNo)
            Next

            Dim iCount As Integer
            Dim c As New Collection
            Dim tmp As StopLimitOrder

            '---Checking for following stop-limit order 
            For Each tmp In stopLimitOrdersCollection
                ' A stop-limit entry with an OCO price or quantity set but OCORefNo still 0 found
                ' no recovered order to pair with, so it is removed.
                If (tmp.OCOQuantity > 0 Or tmp.OCOPrice > 0) Then
                    If tmp.OCORefNo = 0 Then
                        Try
                            ' A failed removal from the uniqueness collection, such as a missing
                            ' key, is ignored.
                            stopLimitOrdersCheckUniqueCollection.Remove(tmp.psuedoHash)
                        Catch ex As Exception

                        End Try
                        ' Keys are gathered first and removed in a second pass, so the For Each
                        ' loop is not enumerating a collection that is being changed.
                        c.Add(tmp.generateKey, )
                    End If
                End If
            Next


            For iCount = 1 To c.Count
                stopLimitOrdersCollection.Remove(CStr(c(iCount)))
            Next

            '---Checking for OCO collections
            Dim oco As OCO
            c = New Collection

            ' The same two-pass removal is applied to OCO entries whose status is not "A".
            For Each oco In OCOCollection
                If oco.status <> "A" Then
                    c.Add(oco.generateKey(), )
                End If
            Next

            For iCount = 1 To c.Count
                OCOCollection.Remove(CStr(c(iCount)))
            Next


        Catch ex As Exception
            writeErrorLog("modMainForm", "rematchOCO", ex, "", "", True)
        End Try

    End Sub

    ''' <summary>
    ''' Links the first unlinked stop-limit entry that matches the order's price, side, quantity and
    ''' account to newOrderNo, and returns True if one was linked. futuresType is not used in the
    ''' match.
    ''' </summary>
    Public Function updateStopLimitOCOReferenceNo(ByVal futuresType As String, ByVal newOrderNo As Long, ByVal price As Double, ByVal buysell As Short, ByVal quantity As Long, ByVal account As String) As Boolean
        Dim i As Integer
        Dim stopLimitOrder As StopLimitOrder
        Try
            updateStopLimitOCOReferenceNo = False

            For i = 1 To stopLimitOrdersCollection.Count
                stopLimitOrder = stopLimitOrdersCollection.Item(i)
                With stopLimitOrder
                    If .OCORefNo = 0 Then
                        ' Prices match within 0.01, so an OCOPrice of 100.005 pairs with a price
                        ' of 100 but 100.02 does not.
                        If (Math.Abs(.OCOPrice - price) < 0.01) And (.orderBuySell = buysell) Then
                            If (.OCOQuantity = quantity) Then
                                If (.account = account) Then
                                    .OCORefNo = newOrderNo
                                    ' The mapping is keyed by the order number as text. If that
                                    ' key already exists, Add throws and the Catch returns False,
                                    ' even though OCORefNo has already been set.
                                    stopLimitOCORefNoMapping.Add(CStr(newOrderNo), stopLimitOrder)

                                    updateStopLimitOCOReferenceNo = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End With
                stopLimitOrder = Nothing
            Next
        Catch ex As Exception
            ' Errors are logged without the final flag used elsewhere in this module, and the
            ' caller sees False.
            updateStopLimitOCOReferenceNo = False
            writeErrorLog("frmMain", "updateStopLimitOCOReferenceNo", ex, "", "", False)
        End Try
    End Function

End Module
