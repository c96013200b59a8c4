' Holds the application-wide state for the trading client (program mode, market-data server
' addresses, connection IDs, feed names, refresh intervals and permission flags) and the routines
' that subscribe contracts to and from the market-data feeds. init runs first, starting the log
' and the web-service connectors. addMonitorContract and delMonitorContract keep a per-contract
' monitor count in ContractInformation, so a feed subscription is opened on the first request and
' closed only when the count returns to zero. The connection for each subscription is chosen from
' the contract's feed category. The 20-depth pair keeps at most one depth contract subscribed at a
' time. disconnctFromWDS unsubscribes every active contract, FUTADV request and depth contract,
' then blocks while a worker thread closes each open connection.
Partial Module modMainForm

    Public FATS_Launcher As String = "FATS_Launcher.exe"

    Public launcherUpdated As Boolean = False

    Public title As String = "Advanced Trading System (.NET version) "

    ''' <summary>
    ''' I : For internet version
    ''' S : For shatin version
    ''' B : For C.O. version
    ''' C : For Central version
    ''' H : For Head office version
    ''' </summary>
    ''' <remarks></remarks>
    Public programMode As String = "I"

    ''' <summary>
    ''' Codes matching the values programMode can hold, one for each deployment listed in its
    ''' summary.
    ''' </summary>
    Public Const MODE_HOME_OFFICE As String = "H"
    Public Const MODE_BRANCH_OFFICE As String = "B"
    Public Const MODE_BRANCH_SHATIN As String = "S"
    Public Const MODE_BRANCH_CENTRAL As String = "C"
    Public Const MODE_INTERNET As String = "I"

    Public messageAgreement As String
    Public messageServiceProvider As String

    ''' <summary>
    ''' timer’s interval (in millisecond)
    ''' </summary>
    ''' <remarks></remarks>
    Public timerInterval As Integer = 100

    ''' <summary>
    ''' Passed to the connectors in init; with no initializer they are Nothing until assigned, so
    ''' they must be filled before init runs.
    ''' </summary>
    Public WebService_LF_Address As String
    Public WebService_FF_Address As String

    Public disabledAccountCollection As Collection

    Public guidanceAddressArray() As String = {"http://guide.trading.example/ats/fatsip.asp", "http://203.0.113.3/ats/fatsip.asp"}

    ' delay in ms
    Public guidanceAddressDelayPenaltyArray() As Integer = {0, 3000}

    ''' <summary>
    ''' Gates both the foreign futures connector in init and the foreign futures keep-alive contract
    ''' in addKeepAliveContracts.
    ''' </summary>
    Public FFEnabled As Boolean = True

    ''' <summary>
    ''' These four times are built from Now when the module's fields are first initialized, so they
    ''' keep that day's date; a session still running after midnight compares against the previous
    ''' day's times unless they are rebuilt.
    ''' </summary>
    Public marketLunchStart As Date = New Date(Now.Year, Now.Month, Now.Day, 12, 30, 30)
    Public marketLunchEnd As Date = New Date(Now.Year, Now.Month, Now.Day, 14, 29, 30)
    Public marketStart As Date = New Date(Now.Year, Now.Month, Now.Day, 9, 29, 30)
    Public marketEnd As Date = New Date(Now.Year, Now.Month, Now.Day, 16, 15, 30)

    Public defaultContracts As Collection
    Public RollContracts As Collection

    Public contractMultiplierCollection As Collection

    Public StockContractName As Collection

    Public Price20Depth_Eject As Boolean = False

    Public AllRollTrade As String

    ' For FF Monitor
    Public currentFFSelectionIndex As Integer = -1

    ' FF monitor
    Public tradeFFMarketsColl As Collection
    Public FFContractToMarketMapping As Collection

    Public tradeContractsFF As Collection
    Public defaultContractsFF As Collection
    Public FFContractSpreadTable As Collection
    Public FFContractInfoTable As Collection

    Public keepAliveContracts As Collection

    Public fgSettings_ACLastSeletedRowIndex As Integer = 1

    Public accountPositionCheckingInterval As Integer = 10
    Public twentyPriceDepthRefreshInteval As Integer = 10

    Public alertOrdersCheckingInterval As Integer = 10
    Public readyToCheckAlertCollection As Boolean = False

    Public stopLimitOrdersCheckingInterval As Integer = 10
    Public readyToCheckStopLimitCollection As Boolean = False

    Public fireAutoOCOInterval As Integer = 10
    Public readyToFireAutoOCO As Boolean = False

    Public pollSystemMessageInterval As Integer = 3000

    ' checking L2 status
    Public heartBeatInterval As Integer = 600
    Public heartBeatIntervalFF As Integer = 600
    'Framework Layer have the problem if icomet server stop 
    'if icomet server stop and web server online will throw exception and disconnect FWS
    Public webServiceStatus As String = "T"
    Public webServiceStatusFF As String = "T"

    ' ---- Slingshot 2.0 changes ----

    Public WDSIPLocalFutures As String = "http://203.0.113.204:80"
    ''' <summary>
    ''' -1 marks a connection that is not open; gracefulDisconnect skips it.
    ''' </summary>
    Public connIDLocalFutures As Integer = -1
    ''' <summary>
    ''' Declared without a size, so it stays Nothing until assigned; addMonitorContract passes it
    ''' for both futures and stock futures subscriptions, and the same array is used to unsubscribe
    ''' them.
    ''' </summary>
    Public localFuturesFID() As Integer

    ' This is our WDS server IP, this wiil send the realtime quotation
    'index
    Public WDSIPIndex As String = "http://203.0.113.204:80"
    ''' <summary>
    ''' Starts at -1 like connIDLocalFutures, and gracefulDisconnect closes it only once it differs
    ''' from -1.
    ''' </summary>
    Public connIDIndex As Integer = -1
    Public indexFID() As Integer
    'foreign futures
    Public WDSIPForeignFutures As String = "http://203.0.113.131:80"
    Public connIDForeignFutures As Integer = -1
    ''' <summary>
    ''' Used for futures-feed contracts whose names are not five characters long; gracefulDisconnect
    ''' treats -1 as not open.
    ''' </summary>
    Public connIDOption As Integer = -1
    Public foreignFuturesFID() As Integer

    ' For local futures advance
    Public WDSIPFUTADV As String = "http://203.0.113.204:80"
    ''' <summary>
    ''' This starts at -2, which gracefulDisconnect also treats as not open.
    ''' </summary>
    Public connIDFUTADV As Integer = -2
    ''' <summary>
    ''' Single field ID used for every FUTADV unsubscribe in disconnctFromWDS.
    ''' </summary>
    Public FUTADVFID() As Integer = {1}

    ' Second Market Data Server (Local Stock Futures)
    Public WDSIPStockFutures As String = "http://203.0.113.204:80"
    ''' <summary>
    ''' Starts at -2; gracefulDisconnect skips it at -1 or -2, and no routine here subscribes on it.
    ''' </summary>
    Public connIDStockFutures As Integer = -2
    '------for stock futures advance
    Public stockFuturesFID() As Integer = {1}

    ' FF monitor
    Public WDSIPFFADV As String = "http://203.0.113.212:80"
    Public connIDFFADV As Integer = -2
    Public FFADVFID() As Integer = {1}

    Public WDSIPLocalFutures20 As String = "http://203.0.113.204:80"
    ''' <summary>
    ''' Connection for the 20-price-depth feed; the depth routines subscribe and unsubscribe on it,
    ''' and gracefulDisconnect closes it only when it is neither -1 nor -2.
    ''' </summary>
    Public connIDLocalFutures20 As Integer = -2
    Public localFutures20FID() As Integer

    Public FUTADV_FEED As String = "FUTADV"
    Public FFADV_FEED As String = "FOREIGN_FUTADV"
    ''' <summary>
    ''' FUTURES_FEED and STOCK_FUTURES_FEED hold the same text, so comparing a contract's feed
    ''' against FUTURES_FEED matches contracts tagged with either one.
    ''' </summary>
    Public FUTURES_FEED As String = "HKFEFeed"
    Public STOCK_FUTURES_FEED As String = "HKFEFeed"
    Public INDEX_FEED As String = "indexFeeder"
    Public FF_FEED_SIMEX As String = "SIMEXFeeder"
    Public FF_FEED_PATS As String = "PATSFeeder"
    Public FUTURES_20DEPTH_FEED As String = "HKFE20PD"

    Public uniqueKeyLargestOrderNumber As Long

    ''' <summary>
    ''' flag to indicate whether user has successful logon or not
    ''' </summary>
    ''' <remarks></remarks>
    Public isLoginSuccess As Boolean = False

    ''' <summary>
    ''' foreign account login
    ''' </summary>
    ''' <remarks></remarks>
    Public loginAccountFF As String

    ''' <summary>
    ''' foreign futures password
    ''' </summary>
    ''' <remarks></remarks>
    Public passwordFF As String

    ''' <summary>
    ''' When False, addMonitorContract still records foreign futures contracts as active but opens
    ''' no feed subscription for them.
    ''' </summary>
    Public AllowFFMonitor As Boolean = False

    Public isSupervisor As Boolean
    Public isOutstandingRefreshPaused As Boolean = False

    Public defaultQuantityMaximum As Integer

    Public isAOAllowed As Boolean = False
    Public isIndexAllowed As Boolean = True
    Public isTickEnabled As Boolean = True
    Public isLFTradable As Boolean = True
    Public isFFTradable As Boolean = True

    ''' <summary>
    ''' Checked here only by disconnctFromWDS; the add and delete depth routines do not consult it.
    ''' </summary>
    Public is20PriceDepthEnabled As Boolean = False

    Public orderDoneNotificationFormCollecion As Collection

    Public requestFirstType As String
    Public requestFirstTypeFF As String

    ''' <summary>
    ''' Keys of requestHashTable are the symbols unsubscribed from the FUTADV feed in
    ''' disconnctFromWDS, so the table must exist before that call.
    ''' </summary>
    Public requestHashTable As Hashtable
    Public requestListFF As Hashtable

    ''' <summary>
    ''' Default machine name, replaced by the real one at the end of init only when every earlier
    ''' init step succeeds.
    ''' </summary>
    Public computerName As String = "it-atsteam"

    Public isRecoveringOrder As Boolean = False

    Public marketDataAvgPriceRefereshInterval As Integer = 3000

    Public marketDataAvgDeltaContract1 As String
    Public marketDataAvgDeltaContract2 As String

    Public searchFromBidAndAsk As String = "BID_ASK"
    Public searchFromEnterOrder As String = "ENTER_ORDER"
    Public searchFromMarketDataAvg As String = "MARKET_DATA_AVG"
    Public searchFromForeignFuturesPositions As String = "FOREIGNFUTURES_AVG"

    Public searchFromStopLimitBasicCondition As String = "STOP_LIMIT_BASIC_CONDITION"
    Public searchFromStopLimitServerBasicCondition As String = "STOP_LIMIT_SERVER_BASIC_CONDITION"
    Public searchFromStopLimitBasicOrder As String = "STOP_LIMIT_BASIC_ORDER"
    Public searchFromStopLimitServerBasicOrder As String = "STOP_LIMIT_SERVER_BASIC_ORDER"
    Public searchFromStopLimitAdvancedCondition As String = "STOP_LIMIT_ADVANCED_CONDITION"
    Public searchFromStopLimitServerCondition As String = "STOP_LIMIT_SERVER_CONDITION"
    Public searchFromStopLimitAdvancedOrder As String = "STOP_LIMIT_ADVANCED_ORDER"
    Public searchFromStopLimitServerOrder As String = "STOP_LIMIT_SERVER_ORDER"
    Public searchFromAlert As String = "ALERT"
    Public searchFromStoredOrder As String = "STORED_ORDER"
    Public searchFromFunctionKey As String = "FUNCTION_KEY"
    Public searchFromUserSettings As String = "USER_SETTINGS"
    Public searchFromFastTrade As String = "FAST_TRADE"
    Public searchFrom10Depth As String = "10_Depth"
    Public searchFromPopUpEnterOrder As String = "PopUp_EnterOrder"

    Public printFromLocalFutures As String = "LOCAL_FUTURES"
    Public printFromForeignFutures As String = "FOREIGN_FUTURES"

#Region "Chart Realted"
    Public ticksCollections As Hashtable
    Public lastTickCollections As Hashtable

    Public chartTimeInterval As Integer = 10

    ''' <summary>
    ''' contain the collections of the data for drawing chart in current minute
    ''' </summary>
    ''' <remarks></remarks>
    Public chartDataCurrentMinute As Collection

    ''' <summary>
    ''' contain the collection of data for redrawing chart all time
    ''' </summary>
    ''' <remarks></remarks>
    Public chartDataAllMinute As Collection


    Public chartPenIsEnabled As Boolean
    Public chartDrawIsEnabled As Boolean

    Public chartZoomValue As Double = 0
    ''' <summary>
    ''' indicate whether chart is enable or diable
    ''' </summary>
    ''' <remarks></remarks>
    Public isChartEnabled As Boolean = True

    Public bulkCancelNumber As Integer = 0
    Public chartFinishedInitialized As Boolean = False
    Public chartCurrentContract As String
    Public axisIndicator As Integer
    Public axisVol As Integer
#End Region


    Public UserIsChartEnabled As Boolean = True

    Public isSpecialFunctionOCOEnabled As Boolean = False
    ''' <summary>
    ''' Multiplier for the pause at the start of gracefulDisconnect; at its default of zero, closing
    ''' starts at once.
    ''' </summary>
    Private contractCollCntForDisconnect As Integer

    Public isMarketDataUpdateByTimerRefresh As Boolean = True

    'WDS dead when the server and net is not so stable
    Public marketDataRefreshInteval As Integer = 1

    Public isOptionPriceUpdateByTimerRefresh As Boolean = False
    Public optionPriceRefreshInteval As Integer = 8


    Public fgOpt_PriceGridCurrentCallOptionColl As Collection
    Public fgOpt_PriceGridCurrentPutOptionColl As Collection
    Public fgOpt_PriceGridPriceRange As Double

    ''' <summary>
    ''' is the fgOpt_PriceGrid being initiated before
    ''' </summary>
    ''' <remarks></remarks>
    Public fgOpt_PriceGridIsInit As Boolean = False

    ''' <summary>
    ''' is the fgOpt_PriceGrid is user choose cmdSetPriceRange
    ''' </summary>
    ''' <remarks></remarks>
    Public fgOpt_PriceGridIsUnderlyingIgnored As Boolean = False

    Public fgOpt_PriceGridUnderlyingPrice As Double = 0

    Public isForeignFuturesUpdateByTimerRefresh As Boolean = True

    'Inport for WDS dead problem
    Public foreignFuturesRefreshInteval As Integer = 10

    Public fgFF_CurrentMarket As String

#Region "config file public variable web.config"
    Public configFileWeb As ConfigFile
    Public configFileMain As ConfigFile
    Public configFileFutures As ConfigFile
    Public configFileIndex As ConfigFile
    Public configFileForeignFutures As ConfigFile
    Public configFileFUTADV As ConfigFile
#End Region

    Public todayDate As Date
    Public time_compare As String

    Public AllowMarginTable As String = "F"
    Public CurrentFFMonitorContract As String = ""
    ' indicate log updated time
    Public LastUpdateTime As String = ""

    '######################################################################
    'set a array for saving the web setting like depthnum, maximum depth
    'interval second...
    'index 0: hide depth 
    '      1: maximum depeth 
    '      2: slide interval second
    '      3: update db interval second 
    '      4: show 20 depth or not
    '      5: update 20 depth bid,ask... according quantity or amount
    'and so on!!
    '######################################################################
    Public AdvChartWeb() As String

    '#######################################################################
    'show "Start Fast Trade" or not
    'its value will be read from config file and show it when init main form
    '#######################################################################
    Public ShowFastTrade As String = "F"

    Public ShowLoginTChart As String = "F"

    Public FastTrade_MonitorContract As String
    '#######################################################################
    'Get Depth_Key from "Depth_setting.xls" (Stock contract limited to 8 rows)
    '#######################################################################
    Public Depth10_Key As Integer = 0

    '##########################################################################
    'Check 10Depth is initialized or not, so that we can avoid from initializing it twice  
    '##########################################################################
    Public PopUp10Depth_initialize As Boolean = False
    Public PopUp10Depth_Counter As Integer = 0

    '##########################################################################
    'Check 10Depth is initialized or not, so that we can avoid from initializing it twice  
    '##########################################################################
    Public PopUp10DepthClass_initialize As Boolean = False

    Public FrmMain_Load_Finish As Boolean = False

#Region "prevInstance"

#Region "Functions: prevInstance"
    ''' <summary>
    ''' GetProcessesByName includes the current process, so UBound above 0 means at least two
    ''' processes share this name; with only this one running the array has one element, UBound is 0
    ''' and the result is False.
    ''' </summary>
    Public Function prevInstance() As Boolean
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            Return True
        End If
        Return False
    End Function


#End Region

#End Region

#Region "Constants & Variables: Appendum"

#Region "init"
    ''' <summary>
    ''' Runs the setup steps in order, with logging started first so later failures can be written
    ''' to the error log; any exception is logged and the remaining steps are skipped, leaving
    ''' computerName at its default.
    ''' </summary>
    Public Sub init()
        Try
            Call modLogFile.initLogFile()
            Call initMainParameters()
            Call initGuidanceParameter()

            ' The connectors receive whatever the address fields hold at this point, so those
            ' fields must already be filled.
            Call modConnector_LF.initConnector(WebService_LF_Address)
            ' The foreign futures connector is started only when FFEnabled is True.
            If FFEnabled Then
                Call modConnector_FF.initConnector(WebService_FF_Address)
            End If
            computerName = System.Environment.MachineName
        Catch ex As Exception
            Call modLogFile.writeErrorLog("modMainForm", "init", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "addKeepAliveContracts"
    ''' <summary>
    ''' add defalut contracts to the keep alive contract collection
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub addKeepAliveContracts()
        ' Rebuilds keepAliveContracts from scratch on each call, taking only the first entry of
        ' defaultContracts and, when foreign futures are enabled and tradable, the first of
        ' defaultContractsFF, each keyed by its own name.
        Try

            keepAliveContracts = New Collection()
            'add first contract of local futures

            If Not IsNothing(defaultContracts) Then
                If defaultContracts.Count >= 1 Then
                    ' Collection.Add throws on a key that already exists, so if both first entries
                    ' share a name the second add fails and the catch skips all monitoring below.
                    Call keepAliveContracts.Add(defaultContracts(1), defaultContracts(1))
                End If
            End If

            If FFEnabled Then
                If isFFTradable Then
                    If Not IsNothing(defaultContractsFF) Then
                        If defaultContractsFF.Count >= 1 Then
                            Call keepAliveContracts.Add(defaultContractsFF(1), defaultContractsFF(1))
                        End If
                    End If
                End If
            End If

            ' Each kept contract goes through addMonitorContract, which holds an extra count on
            ' it, so releases by other callers alone do not drop it to zero.
            For i = 1 To keepAliveContracts.Count
                Call addMonitorContract(keepAliveContracts(i))
            Next

        Catch ex As Exception
            Call modLogFile.writeErrorLog("modMainForm", "addKeepAliveContracts", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "addMonitorContract"
    ''' <summary>
    ''' add monitor status to a contract
    ''' </summary>
    ''' <param name="key"></param>
    ''' <remarks></remarks>
    Public Sub addMonitorContract(ByVal key As String)
        ' Reference-counts subscriptions: the first request for a key creates a
        ' ContractInformation with count 1, picks its feed and subscribes; later requests find the
        ' active contract and only add one to its count.
        Dim currentContract As ContractInformation
        Dim isNewContract As Boolean

        currentContract = ContractInformation.getActiveContract(key)
        isNewContract = False

        If IsNothing(currentContract) Then
            currentContract = New ContractInformation(key)
            currentContract.contractMonitorCount = 1

            'feed category
            If key = "HSI" Or key = "HHI" Then
                currentContract.contractFeed = INDEX_FEED
            ElseIf key.StartsWith("HSI") Or key.StartsWith("HHI") Or key.StartsWith("MHI") Or key.StartsWith("MCH") Then
                currentContract.contractFeed = FUTURES_FEED

                ' Previous close comes from the shared HSI or HHI values for the two _INDEX keys,
                ' otherwise from the matching trade contract when one exists; if none exists the
                ' new contract keeps its default.
                If key = "HSI_INDEX" Then
                    currentContract.contractPrevClose = ContractInformation.HSIPreviousClose
                ElseIf key = "HHI_INDEX" Then
                    currentContract.contractPrevClose = ContractInformation.HHIPreviousClose
                Else
                    Dim contracttemp As ContractInformation = ContractInformation.getTradeContract(key)
                    If Not IsNothing(contracttemp) Then
                        currentContract.contractPrevClose = contracttemp.contractPrevClose
                    End If

                End If
            ElseIf Not IsNothing(ContractInformation.getTradeContract(key)) Then
                currentContract.contractFeed = STOCK_FUTURES_FEED

            ElseIf key.IndexOf("SIMEX") <> -1 Then
                currentContract.contractFeed = FF_FEED_SIMEX
            Else
                currentContract.contractFeed = FF_FEED_PATS
            End If

            Call ContractInformation.addContract(currentContract)
            isNewContract = True
        Else
            ' An existing contract is not resubscribed here, even when its count had fallen to 0;
            ' it is still in the active collection only because an earlier delMonitorContract ran
            ' with canDelete False, which also left its subscription open.
            If currentContract.contractMonitorCount = 0 Then
                isNewContract = False
            End If
            currentContract.contractMonitorCount += 1
        End If

        If isNewContract Then
            ' Futures-feed contracts with five-character names use connIDLocalFutures and all
            ' others use connIDOption, so a seven-character key goes to connIDOption. Foreign
            ' futures are subscribed only when AllowFFMonitor is True, yet the contract is added
            ' to the active collection either way.
            If currentContract.contractFeed = FUTURES_FEED Then
                If currentContract.contractName.Length = 5 Then
                    Call SLS_MonitorRecord(connIDLocalFutures, currentContract.contractFeed, key, localFuturesFID)
                Else
                    Call SLS_MonitorRecord(connIDOption, currentContract.contractFeed, key, localFuturesFID)
                End If
            ElseIf currentContract.contractFeed = STOCK_FUTURES_FEED Then
                Call SLS_MonitorRecord(connIDLocalFutures, currentContract.contractFeed, key, localFuturesFID)
            ElseIf currentContract.contractFeed = INDEX_FEED Then
                Call SLS_MonitorRecord(connIDIndex, currentContract.contractFeed, key, indexFID)
            ElseIf (currentContract.contractFeed = FF_FEED_SIMEX Or currentContract.contractFeed = FF_FEED_PATS) And AllowFFMonitor = True Then
                Call SLS_MonitorRecord(connIDForeignFutures, currentContract.contractFeed, key, foreignFuturesFID)
                Exit Sub
            End If

        End If

    End Sub
#End Region

#Region "delMonitorContract"
    ''' <summary>
    ''' delete monitor status from a contract
    ''' </summary>
    ''' <param name="key"></param>
    ''' <remarks></remarks>
    Public Sub delMonitorContract(ByVal key As String, ByVal canDelete As Boolean)
        ' Unknown keys are ignored. The count is lowered but never below 0, and the subscription
        ' is closed and the contract removed from ContractInformation only when the count reaches
        ' 0 and canDelete is True; with canDelete False a contract at 0 stays active and
        ' subscribed.
        Dim currentContract As ContractInformation
        currentContract = ContractInformation.getActiveContract(key)

        If IsNothing(currentContract) Then
            Exit Sub
        End If

        If currentContract.contractMonitorCount <> 0 Then
            currentContract.contractMonitorCount -= 1
        End If

        If currentContract.contractMonitorCount = 0 And canDelete Then
            ' The connection choice mirrors addMonitorContract, including the five-character name
            ' test, so the unsubscribe reaches the connection the subscribe used; foreign futures
            ' are unsubscribed whether or not AllowFFMonitor is set.
            If currentContract.contractFeed = FUTURES_FEED Then

                If currentContract.contractName.Length = 5 Then
                    Call SLS_UnMonitorRecord(connIDLocalFutures, currentContract.contractFeed, key, localFuturesFID)
                Else
                    Call SLS_UnMonitorRecord(connIDOption, currentContract.contractFeed, key, localFuturesFID)
                End If

            ElseIf currentContract.contractFeed = STOCK_FUTURES_FEED Then
                Call SLS_UnMonitorRecord(connIDLocalFutures, currentContract.contractFeed, key, localFuturesFID)
            ElseIf currentContract.contractFeed = INDEX_FEED Then
                Call SLS_UnMonitorRecord(connIDIndex, currentContract.contractFeed, key, indexFID)
            ElseIf currentContract.contractFeed = FF_FEED_SIMEX Or currentContract.contractFeed = FF_FEED_PATS Then
                Call SLS_UnMonitorRecord(connIDForeignFutures, currentContract.contractFeed, key, foreignFuturesFID)
            End If

            Call ContractInformation.delContract(key)
        End If
    End Sub
#End Region

#Region "addMonitor20PriceDepthContract"
    ''' <summary>
    ''' add a contract to 20 price depth feeder
    ''' </summary>
    ''' <param name="contract"></param>
    ''' <remarks></remarks>
    Public Sub addMonitor20PriceDepthContract(ByVal contract As String)
        ' Only one contract is on the 20-depth feed at a time: any current one is unsubscribed
        ' before the new one is subscribed and recorded, so passing the current contract
        ' unsubscribes and then resubscribes it.
        Try
            If Not IsNothing(ContractInformation20PriceDepth.current20PriceDepthContract) Then
                Call delMonitor20PriceDepthContract(ContractInformation20PriceDepth.current20PriceDepthContract.contractName)
            End If

            ' If this subscribe call throws, the error is logged and current20PriceDepthContract
            ' stays Nothing, because the previous one was already cleared above.
            Call SLS_MonitorRecord(connIDLocalFutures20, FUTURES_20DEPTH_FEED, contract, localFutures20FID)
            ContractInformation20PriceDepth.current20PriceDepthContract = New ContractInformation20PriceDepth()
            ContractInformation20PriceDepth.current20PriceDepthContract.contractName = contract
        Catch ex As Exception
            Call modLogFile.writeErrorLog("modMainForm", "addMonitor20PriceDepthContract", ex, "", "", False)
        End Try

    End Sub
#End Region

#Region "delMonitor20PriceDepthContract"
    ''' <summary>
    ''' delete a contract from the 20 price depth Feeder
    ''' </summary>
    ''' <param name="contract"></param>
    ''' <remarks></remarks>
    Public Sub delMonitor20PriceDepthContract(ByVal contract As String)
        ' Acts only when the named contract is the one currently on the depth feed; any other
        ' name, or no current contract, leaves everything unchanged.
        Try
            If Not IsNothing(ContractInformation20PriceDepth.current20PriceDepthContract) Then
                If ContractInformation20PriceDepth.current20PriceDepthContract.contractName = contract Then
                    Call SLS_UnMonitorRecord(connIDLocalFutures20, FUTURES_20DEPTH_FEED, ContractInformation20PriceDepth.current20PriceDepthContract.contractName, localFutures20FID)
                    ContractInformation20PriceDepth.current20PriceDepthContract = Nothing
                End If
            End If
        Catch ex As Exception
            Call modLogFile.writeErrorLog("modMainForm", "delMonitor20PriceDepthContract", ex, "", "", False)
        End Try
    End Sub
#End Region

#Region "disconnctFromWDS"
    ''' <summary>
    ''' Unsubscribes in three passes (active contracts, FUTADV requests, then the depth contract)
    ''' before closing connections. Contracts stay in activeContractsColl, and with no exception
    ''' handler here, activeContractsColl and requestHashTable must both exist.
    ''' </summary>
    Public Sub disconnctFromWDS()
        Dim currentContract As ContractInformation
        Dim contractColl As Collection = ContractInformation.activeContractsColl

        'Disconnect all feeds
        For i = 1 To contractColl.Count
            currentContract = contractColl.Item(i)

            ' Same connection routing as delMonitorContract, applied to every active contract
            ' whatever its monitor count.
            If currentContract.contractFeed = FUTURES_FEED Then
                If currentContract.contractName.Length = 5 Then
                    Call SLS_UnMonitorRecord(connIDLocalFutures, currentContract.contractFeed, currentContract.contractName, localFuturesFID)
                Else
                    Call SLS_UnMonitorRecord(connIDOption, currentContract.contractFeed, currentContract.contractName, localFuturesFID)
                End If
            ElseIf currentContract.contractFeed = STOCK_FUTURES_FEED Then
                Call SLS_UnMonitorRecord(connIDLocalFutures, currentContract.contractFeed, currentContract.contractName, localFuturesFID)
            ElseIf currentContract.contractFeed = INDEX_FEED Then
                Call SLS_UnMonitorRecord(connIDIndex, currentContract.contractFeed, currentContract.contractName, indexFID)
            ElseIf currentContract.contractFeed = FF_FEED_SIMEX Or currentContract.contractFeed = FF_FEED_PATS Then
                Call SLS_UnMonitorRecord(connIDForeignFutures, currentContract.contractFeed, currentContract.contractName, foreignFuturesFID)
            End If

            ' A 50 ms pause after each unsubscribe spaces the requests, so 20 active contracts add
            ' about one second.
            Call System.Threading.Thread.Sleep(50)
        Next

        'Disconnect the FUTADV feeder here

        Dim enumerator As IDictionaryEnumerator
        ' Only the keys are used; each is unsubscribed from the FUTADV feed on connIDFUTADV.
        enumerator = requestHashTable.GetEnumerator
        If Not IsNothing(enumerator) Then
            While enumerator.MoveNext
                'just unmonitor the symbol
                Call SLS_UnMonitorRecord(connIDFUTADV, FUTADV_FEED, enumerator.Key, FUTADVFID)
            End While
        End If


        ' The depth contract is unsubscribed only when the 20-depth feature is enabled, and
        ' current20PriceDepthContract is left set.
        If is20PriceDepthEnabled Then
            If Not IsNothing(ContractInformation20PriceDepth.current20PriceDepthContract) Then
                Call SLS_UnMonitorRecord(connIDLocalFutures20, FUTURES_20DEPTH_FEED, ContractInformation20PriceDepth.current20PriceDepthContract.contractName, localFutures20FID)
            End If
        End If

        ' gracefulDisconnect runs on its own thread, but Join makes this method wait until it
        ' ends, so on return every connection close has been attempted.
        Dim graceExit As New Threading.Thread(AddressOf gracefulDisconnect)
        graceExit.Start()
        Call graceExit.Join()

    End Sub

#End Region

#Region "gracefulDisconnect"
    ''' <summary>
    ''' Disconnect the Feeders
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub gracefulDisconnect()
        ' Closes each connection whose ID is not a not-open marker; errors are logged, and one
        ' failure stops the closes after it.
        Try
            ' Waits 2000 ms per unit of contractCollCntForDisconnect before closing anything: 3
            ' gives 6000 ms and 0 gives no wait.
            System.Threading.Thread.Sleep(2000 * contractCollCntForDisconnect)

            'Disconnect the signleton connections
            If connIDLocalFutures <> -1 Then
                Call SLS_DisconnectWDS(connIDLocalFutures)
            End If

            If connIDOption <> -1 Then
                Call SLS_DisconnectWDS(connIDOption)
            End If

            ' Stock futures, FUTADV and 20-depth connections start at -2, so they are skipped at
            ' either -1 or -2; the other connections are tested only against -1.
            If connIDStockFutures <> -1 AndAlso connIDStockFutures <> -2 Then
                Call SLS_DisconnectWDS(connIDStockFutures)
            End If

            If connIDIndex <> -1 Then
                Call SLS_DisconnectWDS(connIDIndex)
            End If

            If connIDForeignFutures <> -1 Then
                Call SLS_DisconnectWDS(connIDForeignFutures)
            End If

            If connIDFUTADV <> -1 AndAlso connIDFUTADV <> -2 Then
                Call SLS_DisconnectWDS(connIDFUTADV)
            End If

            If connIDLocalFutures20 <> -1 AndAlso connIDLocalFutures20 <> -2 Then
                Call SLS_DisconnectWDS(connIDLocalFutures20)
            End If

        Catch ex As Exception
            Call modLogFile.writeErrorLog("modMainForm", "gracefulDisconnect", ex, "", "", False)
        End Try
    End Sub
#End Region

#End Region

End Module
