' Loads futures contract and account lists, rebuilds chart candles and runs periodic web-service
' calls for the main form, parsing the delimited strings returned by the RM_FATS and RM_FF
' services into module-level collections. getAccounts fills the local account collection and, when
' FF trading is on, then fetches FF accounts and links each local account to its FF counterpart,
' so the FF steps must follow the local one. initChartCandleObjects adds one current-minute candle
' per contract before recoverChartMinutesData replays history into it, because the replay reads
' that candle by contract key. Paged chart replies carry a 10-character numeric cursor that drives
' repeated calls until it is zero or absent. Most errors are caught and logged through
' writeErrorLog instead of being raised.
Partial Module modMainForm

#Region "Constants"

#End Region

#Region "Variables"

#Region "Account"

#End Region

#Region "Charting"

#End Region

#End Region

#Region "Account"

    ''' <summary>
    ''' Rebuilds FFContractInfoTable from the FF contract list, four tokens per contract (prefix,
    ''' Chinese name, English name, link ID), keyed by prefix so getFFContractInfo can find it.
    ''' </summary>
    Public Sub initFFContractInfoTable()
        Dim tokens() As String
        Dim ffContract As ContractInformationFF
        Dim i As Integer
        Dim result As String
        Try
            ' A new Collection is made before the service call, so a failed call leaves an empty
            ' table and never the previous one.
            FFContractInfoTable = New Collection
            Dim webConnFF As RM_FF.RMService = modConnector_FF.getInstance
            result = webConnFF.FFGetContractInfo(0)
            tokens = Split(result, modConnector_FF.delimiter)
            ' The bound Length - 4 skips a trailing incomplete group: with 9 tokens, i takes 0 and
            ' 4, building two contracts, and the ninth token is ignored.
            For i = 0 To tokens.Length - 4 Step 4
                Try
                    ffContract = New ContractInformationFF
                    ffContract.contractPrefix = tokens(i)
                    ffContract.contractNameChi = tokens(i + 1)
                    ffContract.contractNameEng = tokens(i + 2)
                    ffContract.contractLinkID = tokens(i + 3)
                    ' A prefix already in the table makes Add throw; the empty Catch skips that
                    ' record, so the first contract with a given prefix is kept.
                    FFContractInfoTable.Add(ffContract, ffContract.contractPrefix)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception
            writeErrorLog("modMainForm", "initFFContractInfoTable", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Trims the market-specific suffix from a raw FF contract code and returns the matching
    ''' FFContractInfoTable entry, or Nothing when the code is empty, has no market, is not in the
    ''' table, or any step throws.
    ''' </summary>
    Public Function getFFContractInfo(ByVal rawContractFFCode As String) As ContractInformationFF
        Dim contractInfo As ContractInformationFF
        Try
            If Not IsNothing(rawContractFFCode) AndAlso rawContractFFCode.Length > 0 Then
                ' An empty market gives Nothing; a Nothing market makes .Length throw, which the
                ' Catch also turns into Nothing.
                Dim market As String = FFContractToMarketMapping(rawContractFFCode)
                If market.Length > 0 Then
                    If market = "SIMEX" Then ''get Rid of "TW" from "TXFN0TW"
                        ' Example: "TXFN0TW" has length 7, so Substring(0, 4) gives "TXFN". A code
                        ' shorter than the trimmed length makes Substring throw, and the Catch
                        ' returns Nothing.
                        rawContractFFCode = rawContractFFCode.Substring(0, rawContractFFCode.Length - 3)
                    Else ''Get Rid of "M" from "TWM
                        rawContractFFCode = rawContractFFCode.Substring(0, rawContractFFCode.Length - 2)
                    End If

                    ' The presence check comes first because indexing a Collection with a missing
                    ' key throws.
                    If isObjectContainedInCollection(FFContractInfoTable, rawContractFFCode) Then
                        contractInfo = FFContractInfoTable(rawContractFFCode)
                    Else
                        contractInfo = Nothing
                    End If
                Else
                    contractInfo = Nothing
                End If

            Else
                contractInfo = Nothing
            End If
        Catch ex1 As Exception
            contractInfo = Nothing
            writeErrorLog("modMainForm", "getFFContractInfo", ex1, "", "", False)
        End Try
        Return contractInfo
    End Function

    Public Sub getAccounts()
        Static accountError As Boolean = False
        Try
            Dim result As String
            Dim AccountListAll() As String
            Dim accountRecord As AccountInformation
            Dim i As Long

            Dim webConn As RM_FATS.RMService = modConnector_LF.getInstance
            Try
                ' Kept in its own Try so a failure fetching done orders is logged and account
                ' loading still goes ahead.
                getDoneOrderDetail(loginAccount)
            Catch ex As Exception
                writeErrorLog("modMainForm", "getAccounts", ex, "getDoneOrderDetail()", "", True)
            End Try
            result = webConn.GetAcct(loginAccount)

            ' An empty reply is logged but processing continues; the collection is still emptied
            ' below, so the account list ends up empty and the FF steps are skipped.
            If result = "" Then
                If Not accountError Then
                    accountError = True
                End If
                writeErrorLog("modMainForm", "getAccounts", Nothing, "webConn.GetAcct()", "", True)
            End If

            If IsNothing(AccountInformation.accountsCollection) Then
                AccountInformation.accountsCollection = New Collection
            Else
                Dim j As Integer
                ' Count is read once when the loop starts and each Remove(1) drops the current
                ' first item, so the loop empties the collection while keeping the same Collection
                ' object.
                For j = 1 To AccountInformation.accountsCollection.Count
                    AccountInformation.accountsCollection.Remove(1)
                Next
            End If

            If result.Length > 0 Then
                AccountListAll = Split(result, modConnector_LF.delimiter)

                ' Three tokens per account: coded account, name, AE code. A short last group or a
                ' repeated account code throws, which the outer Catch logs; accounts added before
                ' it remain and the FF steps are skipped.
                For i = 0 To AccountListAll.Length - 1 Step 3
                    accountRecord = New AccountInformation
                    With accountRecord
                        ' The first token ends with a status character and an order flag. Example:
                        ' "abc123AT" gives accountCode "ABC123", status "A" (Mid at position 7 of
                        ' 8) and haveOrder True from the final "T".
                        .accountCode = UCase(Left(AccountListAll(i), Len(AccountListAll(i)) - 2))
                        .name = AccountListAll(i + 1)
                        .status = Mid(AccountListAll(i), AccountListAll(i).Length - 1, 1)
                        .AECode = AccountListAll(i + 2)

                        If Right(AccountListAll(i), 1) = "T" Then
                            .haveOrder = True
                        Else
                            .haveOrder = False
                        End If

                        AccountInformation.accountsCollection.Add(accountRecord, accountRecord.accountCode)
                    End With
                Next

                ' _mapFFAccountsToLocalAccounts needs both collections filled, so it runs after
                ' the local loop and after _getAccountsFF.
                If FFEnabled AndAlso isFFTradable Then
                    _getAccountsFF()
                    Call _mapFFAccountsToLocalAccounts()
                    _FFgetDoneOrderDetail()
                End If
            End If

        Catch ex As Exception
            writeErrorLog("modMainForm", "getAccounts", ex, "", "", True)
        End Try
    End Sub

    Private Sub _getAccountsFF()
        Static accountFFError As Boolean = False
        Try
            ' Created before the call, so an empty reply or an error leaves an empty FF collection
            ' rather than stale entries.
            AccountInformation.accountsCollectionFF = New Collection

            Dim webConnFF As RM_FF.RMService = modConnector_FF.getInstance
            Dim result As String
            Try
                result = webConnFF.FFGetAcct(loginAccountFF, userType)

                If result = "" Then
                    Exit Sub
                End If

                Dim AccountListAll() As String = Split(result, modConnector_FF.delimiter)
                Dim accountRecord As AccountInformation
                Dim i As Long

                ' Four fields per account; the fourth holds the account type as its first
                ' character and the order flag as its last. Any error, such as a repeated code or
                ' a short last group, is logged, and accounts added before it are kept.
                For i = 0 To AccountListAll.Length - 1 Step 4
                    accountRecord = New AccountInformation
                    With accountRecord
                        .accountCodeFF = UCase(AccountListAll(i))
                        .name = AccountListAll(i + 1)
                        .AECode = AccountListAll(i + 2)
                        .accountFFType = Left(AccountListAll(i + 3), 1)
                        If Right(AccountListAll(i + 3), 1) = "T" Then
                            .haveOrderFF = True
                        Else
                            .haveOrderFF = False
                        End If
                        AccountInformation.accountsCollectionFF.Add(accountRecord, accountRecord.accountCodeFF)
                    End With
                Next
            Catch ex1 As Exception
                writeErrorLog("modMainForm", "_getAccountsFF", ex1, "", "", True)
            End Try

        Catch ex As Exception
            writeErrorLog("modMainForm", "_getAccountsFF", ex, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Links each local account to its FF account in both directions: the local record gets
    ''' accountCodeFF, accountFFType and haveOrderFF, and the FF record gets the local accountCode.
    ''' </summary>
    Private Sub _mapFFAccountsToLocalAccounts()
        Try
            Dim account As AccountInformation
            Dim j As Integer

            For i As Long = 1 To AccountInformation.accountsCollection.Count
                ' The Long index is passed as Object so the Collection reads it as a 1-based
                ' position, not a key.
                account = AccountInformation.accountsCollection(CType(i, Object))
                Dim appropriateAccountName As String = AccountInformation.getAppropriateFFAccountName(account.accountCode)
                Dim appropriateAccountName_A As String = AccountInformation.getAppropriateFFAccountName_A(account.accountCode)
                '检查是否符合要求的格式，然后进行匹配的功能
                If Not IsNothing(appropriateAccountName) Then
                    ' An exact key match is tried first; a missing key makes the Collection
                    ' indexer throw, which sends control to the suffix search in the Catch.
                    Try
                        Dim accountFF As AccountInformation = AccountInformation.accountsCollectionFF(appropriateAccountName)
                        account.accountCodeFF = accountFF.accountCodeFF
                        account.accountFFType = accountFF.accountFFType
                        account.haveOrderFF = accountFF.haveOrderFF
                        accountFF.accountCode = account.accountCode
                    Catch ex As Exception
                        Dim k As Integer = 0
                        Dim str As String
                        ' For a six-character name, letters "A" to "Z" (Chr 65 to 90) are appended
                        ' in turn, e.g. "123456A", then "123456B", and the first key found is
                        ' linked; k = 1 ends the search. If none matches, or the name has another
                        ' length, the account stays unlinked.
                        If appropriateAccountName_A.Length = 6 Then '计算的传值给理财的时候，需要处理成只有六位数，还没有A，B，C的后缀
                            j = 65
                            While (j < 91 And k = 0)
                                str = appropriateAccountName_A + Chr(j)
                                Try
                                    Dim accountFF As AccountInformation = AccountInformation.accountsCollectionFF(str)
                                    account.accountCodeFF = accountFF.accountCodeFF
                                    account.accountFFType = accountFF.accountFFType
                                    account.haveOrderFF = accountFF.haveOrderFF
                                    accountFF.accountCode = account.accountCode
                                    k = 1
                                Catch ex1 As Exception
                                    j = j + 1
                                End Try
                            End While
                        End If
                    End Try
                End If
            Next
        Catch ex As Exception
            writeErrorLog("modMainForm", "_mapFFAccountsToLocalAccounts", ex, "", "", False)
        End Try
    End Sub

#End Region

#Region "Charting"
    ''Initialize chart candle objects.
    Public Sub initChartCandleObjects()
        Try
            ' Proceeds only when charting is both enabled and initialized; otherwise the chart
            ' collections are left untouched.
            If (Not isChartEnabled) Or Not chartFinishedInitialized Then
                Exit Sub
            End If

            ' Both collections are recreated, so earlier candles are dropped before history is
            ' replayed.
            chartDataCurrentMinute = New Collection
            chartDataAllMinute = New Collection

            Dim chartCurrentMinuteData As Candle
            Dim startDate As DateTime
            Try
                Dim webConn As RM_FATS.RMService = modConnector_LF.getInstance
                Dim startDateS As String = webConn.GetTime

                ' Server time from GetTime ends the recovery window; it is parsed with the exact
                ' invariant format "d MMM yyyy H:m:s", then with the culture-dependent CType
                ' conversion, and Now is used if it is not a date or the call fails.
                If Microsoft.VisualBasic.IsDate(startDateS) Then
                    Try
                        startDate = Date.ParseExact(startDateS, "d MMM yyyy H:m:s", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.AllowInnerWhite)
                    Catch ex As Exception
                        startDate = CType(startDateS, DateTime)
                    End Try
                Else
                    startDate = Now
                End If
            Catch ex As Exception
                startDate = Now
            End Try

            ' The current-minute candle must exist before recoverChartMinutesData runs, since its
            ' second phase reads it by contract key; without it every tick would be skipped.
            chartCurrentMinuteData = New Candle("HSI_INDEX")
            chartDataCurrentMinute.Add(chartCurrentMinuteData, chartCurrentMinuteData.contract)

            Call recoverChartMinutesData("HSI_INDEX", startDate)

            Dim j As Integer
            ' A contract repeated in defaultContracts, or equal to "HSI_INDEX", makes Add throw,
            ' and the outer Catch stops the rest of the list.
            For j = 1 To defaultContracts.Count
                chartCurrentMinuteData = New Candle(CStr(defaultContracts(j)))
                chartDataCurrentMinute.Add(chartCurrentMinuteData, chartCurrentMinuteData.contract)
                recoverChartMinutesData(CStr(defaultContracts(j)), startDate)
            Next

        Catch ex As Exception
            writeErrorLog("modMainForm", "initChartCandleObjects", ex, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a contract's minute history in two phases: finished minute candles from
    ''' GetMinHisData, then raw ticks from GetHisData, starting at the last minute candle's time and
    ''' folded into the contract's current-minute candle.
    ''' </summary>
    Private Sub recoverChartMinutesData(ByVal contract As String, ByVal endTime As DateTime)
        Try
            Dim tokensAll() As String

            Dim webConn As RM_FATS.RMService = modConnector_LF.getInstance
            Dim result As String
            Dim i As Integer, j As Integer
            Dim count As Long
            Dim startDate As Date
            Dim itemIndex As Long
            Dim iType As Integer = 1
            Dim tempCandle As Candle
            Dim lastCandle As Candle
            Dim close As Double

            ''----Pre-processing historical data request---
            startDate = todayDate
            ''first, obtain today's historic data

            Dim newTime As Long = 0

            ' Each reply starts with a 10-character numeric cursor passed back on the next call; a
            ' shorter reply or a non-numeric prefix ends the loop with its payload discarded, and
            ' a zero cursor ends it after processing.
            Do
                result = webConn.GetMinHisData(contract, todayDate, endTime, newTime)

                If Len(result) >= 10 Then
                    If (Microsoft.VisualBasic.IsNumeric(Microsoft.VisualBasic.Left(result, 10))) Then
                        newTime = CType(Microsoft.VisualBasic.Left(result, 10), Long)
                        result = Microsoft.VisualBasic.Right(result, Len(result) - 10)
                    Else
                        newTime = 0
                        Exit Do
                    End If
                Else
                    newTime = 0
                    Exit Do
                End If

                tokensAll = Split(result, "~")
                count = UBound(tokensAll)

                If count > 0 Then
                    ' Six tokens per candle: open, high, low, close, volume, time. Example: 12
                    ' tokens give UBound 11 and (11 - 5) / 6 = 1, so j runs 0 and 1 over indices 0
                    ' to 11.
                    For j = 0 To CInt((count - 5) / 6)

                        itemIndex = 6 * j

                        ' A group with a non-numeric field or a bad time is skipped rather than
                        ' ending the loop.
                        If (IsNumeric(tokensAll(itemIndex)) AndAlso _
                            IsNumeric(tokensAll(itemIndex + 1)) AndAlso _
                            IsNumeric(tokensAll(itemIndex + 2)) AndAlso _
                            IsNumeric(tokensAll(itemIndex + 3)) AndAlso _
                            IsNumeric(tokensAll(itemIndex + 4)) AndAlso _
                            IsDate(tokensAll(itemIndex + 5))) Then

                            tempCandle = New Candle(contract)
                            With tempCandle
                                .open = tokensAll(itemIndex)
                                .high = tokensAll(itemIndex + 1)
                                .low = tokensAll(itemIndex + 2)
                                .close = tokensAll(itemIndex + 3)
                                .totalVolume = tokensAll(itemIndex + 4)
                                .timeDate = tokensAll(itemIndex + 5)
                                .lastFlushedTimeDate = DateAdd(DateInterval.Minute, -1, .timeDate)
                                ' startDate follows the last accepted candle so phase two resumes
                                ' from there; with no minute data it stays todayDate.
                                startDate = .timeDate
                            End With
                            ' Added without a key, so candles keep arrival order.
                            chartDataAllMinute.Add(tempCandle)
                            tempCandle = Nothing

                        End If ''IsNumeric

                    Next j
                End If ''If count > 0
                tokensAll = Nothing
            Loop While (newTime > 0)

            ''Second, get all the historic data from DB
            If contract = "HSI_INDEX" Then
                ' 1 is sent for the index and 2 for other contracts, passed as a string.
                iType = 1
            Else
                iType = 2
            End If

            newTime = 0
            Do
                ' Same cursor paging as phase one, except that a missing cursor returns from the
                ' Sub directly.
                result = webConn.GetHisData(contract, CStr(iType), startDate, endTime, newTime)

                'get the history data from backend recover
                If Len(result) >= 10 Then
                    If Microsoft.VisualBasic.IsNumeric(Microsoft.VisualBasic.Left(result, 10)) Then
                        newTime = CType(Microsoft.VisualBasic.Left(result, 10), Long)
                        result = Microsoft.VisualBasic.Right(result, Len(result) - 10)
                    Else
                        newTime = 0 ''already get all the data
                        Exit Sub
                    End If
                Else
                    newTime = 0 ''already get all the data
                    Exit Sub
                End If

                ''IN for loop to recover data to candle object by adding into group
                tokensAll = Split(result, "~")
                count = UBound(tokensAll)

                If count > 0 Then
                    ' Three tokens per tick: price, volume, time. Example: 6 tokens give UBound 5
                    ' and (5 - 2) / 3 = 1, so i runs 0 and 1.
                    For i = 0 To CInt((count - 2) / 3) ''if first param starts at 0

                        itemIndex = 3 * i

                        If (IsNumeric(tokensAll(itemIndex)) And _
                            IsNumeric(tokensAll(itemIndex + 1)) And _
                            IsDate(tokensAll(itemIndex + 2))) Then

                            Try
                                ' Any error for one tick, such as no current-minute candle for
                                ' this contract, is swallowed by the empty Catch and only that
                                ' tick is lost.
                                lastCandle = CType(chartDataCurrentMinute(contract), Candle)

                                With lastCandle
                                    close = CType(tokensAll(itemIndex), Double)

                                    ' Zero or negative fields count as unset: the first tick sets
                                    ' open, and later ticks widen high and low.
                                    If .open <= 0 Then
                                        .open = close
                                    End If

                                    If .high = 0 OrElse .high < close Then
                                        .high = close
                                    End If

                                    If .low = 0 OrElse .low > close Then
                                        .low = close
                                    End If
                                    .close = close
                                    .timeDate = tokensAll(itemIndex + 2)
                                    ' Volume accumulates over all ticks folded into the candle.
                                    .totalVolume = .totalVolume + CType(tokensAll((itemIndex + 1)), Long)

                                    ' A candle never flushed gets its flush mark set to the tick's
                                    ' minute with seconds dropped.
                                    If .lastFlushedTimeDate.Equals(Date.MinValue) Then
                                        .lastFlushedTimeDate = New DateTime(.timeDate.Year, .timeDate.Month, .timeDate.Day, .timeDate.Hour, .timeDate.Minute, 0)
                                    ElseIf DateDiff(DateInterval.Minute, .timeDate, .lastFlushedTimeDate) < 0 Then
                                        If .open > 0 Then
                                            Dim flushedCandle As Candle = New Candle(contract)
                                            With flushedCandle
                                                .open = lastCandle.open
                                                .close = lastCandle.close
                                                .high = lastCandle.high
                                                .low = lastCandle.low
                                                .totalVolume = lastCandle.totalVolume
                                                .lastFlushedTimeDate = lastCandle.lastFlushedTimeDate
                                                .timeDate = lastCandle.timeDate
                                            End With
                                            chartDataAllMinute.Add(flushedCandle)
                                            .lastFlushedTimeDate = New DateTime(.timeDate.Year, .timeDate.Month, .timeDate.Day, .timeDate.Hour, .timeDate.Minute, 0)
                                        End If
                                        'Reset Last CandleInMinute !!
                                        lastCandle.resetCandle()
                                    End If
                                End With
                            Catch ex As Exception
                            End Try

                        End If ''If IsNumeric

                    Next i

                End If ''If count > 0
                tokensAll = Nothing
            Loop While (newTime > 0)

        Catch ex1 As Exception
            writeErrorLog("modMainForm", "recoverHistoricalData", ex1, "", "", True)
        End Try
    End Sub
#End Region

#Region "Web Service Related"

#Region "Enhanced StopLimit"
    ''' <summary>
    ''' Sends a stop-limit order event to AddStopLimitLog with the order's fields turned into short
    ''' codes, together with loginAccount, the action text and the mode.
    ''' </summary>
    Public Sub addStopLimitLog(ByVal stopLimitAction As String, ByVal slo As StopLimitOrder, _
                               ByVal basicAdvancedMode As String)
        Try
            Dim conditionType As String
            With slo
                ' conditionPriceType 0, 1 and 2 map to "B", "A" and "L"; any other value leaves
                ' conditionType Nothing.
                Select Case .conditionPriceType
                    Case 0
                        conditionType = "B"
                    Case 1
                        conditionType = "A"
                    Case 2
                        conditionType = "L"
                End Select
            End With
            Dim compareType As String
            With slo
                ' Only 0 gives "<="; every other value gives ">=".
                If .conditionCompare = 0 Then
                    compareType = "<="
                Else
                    compareType = ">="
                End If
            End With
            Dim actionType As String
            With slo
                ' orderBuySell 1 gives "B" and every other value "A".
                If .orderBuySell = 1 Then actionType = "B" Else actionType = "A"
            End With

            Dim webConn As RM_FATS.RMService = modConnector_LF.getInstance
            With slo
                Call webConn.AddStopLimitLog(loginAccount, stopLimitAction, .conditionContract, conditionType, compareType, .conditionLimitPrice, .account, .orderContract, .orderPrice, .orderQuantity, actionType, .responseTime, basicAdvancedMode)
            End With
        Catch ex As Exception
            writeErrorLog("modMainForm", "addStopLimitLog", ex, "", "", True)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Polls agreement text and system messages in the chosen language and prepends newly received
    ''' messages to messageServiceProvider.
    ''' </summary>
    Public Sub pollSystemMessage()
        ' Static, so received messages persist between calls; its Count is how many have already
        ' been received.
        Static systemMessageCollection As Collection = New Collection
        Try
            Dim x As Integer

            Dim webConn As RM_FATS.RMService = modConnector_LF.getInstance

            Dim newMessage As String
            ' The agreement is fetched only while the collection is empty, on the first poll or
            ' the first after an error reset; languages 0, 1 and 2 send "E", "C" and "G".
            If (systemMessageCollection.Count = 0) Then
                Select Case languageChosen
                    Case 0
                        newMessage = webConn.GetAgreement("E")
                    Case 1
                        newMessage = webConn.GetAgreement("C")
                    Case 2
                        newMessage = webConn.GetAgreement("G")
                End Select

                ' Bare line feeds become CR LF pairs for display.
                messageAgreement = newMessage.Replace(Chr(10), Chr(13) & Chr(10))
            End If


            ' The count is sent with GetMessage and also marks where new items start, so only
            ' messages added by this call are rendered below.
            Dim count As Integer = systemMessageCollection.Count
            Select Case languageChosen
                Case 0
                    newMessage = webConn.GetMessage(count, "E")
                Case 1
                    newMessage = webConn.GetMessage(count, "C")
                Case 2
                    newMessage = webConn.GetMessage(count, "G")
            End Select

            If Len(newMessage) > 0 Then
#Region "Get the message and populate the collection"
                Dim tokens() As String = Split(newMessage, modConnector_LF.delimiter)

                Dim m As Integer
                ' Tokens come in message/time pairs. Example: 4 tokens give UBound 3 and (3 - 1) /
                ' 2 = 1, so m runs 0 and 1.
                For m = 0 To CInt((UBound(tokens) - 1) / 2)
                    Dim newMessageObject As New SystemMessage
                    newMessageObject.message = tokens(2 * m)
                    newMessageObject.messageTime = tokens(2 * m + 1)
                    systemMessageCollection.Add(newMessageObject)
                    newMessageObject = Nothing
                Next
#End Region
                Dim message As String

                ' Example: message "a" LF "b" with time "t" becomes "[t]: a" CRLF "b" CRLF plus a
                ' blank line, placed before existing text so the newest message is on top. Empty
                ' messages are stored but never shown.
                For x = count + 1 To systemMessageCollection.Count
                    If (systemMessageCollection.Item(x).message <> "") Then
                        tokens = Split(systemMessageCollection.Item(x).message, Chr(10))
                        message = "[" & systemMessageCollection.Item(x).messageTime & "]: "
                        Dim y As Integer
                        For y = 0 To UBound(tokens)
                            message = message & tokens(y) & Chr(13) & Chr(10)
                        Next

                        messageServiceProvider = message & Chr(13) & Chr(10) & messageServiceProvider
                    End If
                Next

            End If

        Catch ex As Exception
            writeErrorLog("modMainForm", "pollSystemMessage", ex, "", "", True)
            ' The collection is cleared as well, so the next poll fetches the agreement and
            ' renders all messages again after this reset.
            messageAgreement = ""
            messageServiceProvider = ""
            systemMessageCollection.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Calls GetHeartBeat, stores the raw reply in webServiceStatus and returns it.
    ''' </summary>
    Public Function keepAlive() As String

        ' Static so a failing heartbeat is logged once per outage instead of on every call.
        Static hearbeatError As Boolean = False
        Dim hearbeatStr As String
        Try

            Dim webConn As RM_FATS.RMService = modConnector_LF.getInstance

            hearbeatStr = webConn.GetHeartBeat

            webServiceStatus = hearbeatStr

            '*CLEAR* Any Conn Error Flag if something read ok.
            If hearbeatStr = "T" Then
                hearbeatError = False
            End If

            If hearbeatStr = "T" Then
            ElseIf Not hearbeatError Then
                hearbeatError = True
                writeErrorLog("modMainForm", "keepAlive", Nothing, "getHeartBeat", hearbeatStr, True)
            End If


        Catch ex1 As Exception

            If Not hearbeatError Then
                hearbeatError = True
                writeErrorLog("modMainForm", "keepAlive", ex1, "getHeartBeat-Exception", "", True)
            End If
            ' On an exception the status becomes "EX-ERROR", and when GetHeartBeat itself threw,
            ' the returned hearbeatStr is still Nothing.
            webServiceStatus = "EX-ERROR"

        End Try
        Return hearbeatStr
    End Function

#End Region

End Module
