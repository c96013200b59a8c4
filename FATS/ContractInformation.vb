' Holds one market contract's quote fields, and in shared collections keeps the contracts the
' client may trade, the live contracts receiving quotes, and contract last trading dates.
' initTradeContract and initExpiredDate pull delimited text from the server channel, split it into
' fixed-width records and rebuild tradeContractsColl, futuresType, futuresMonth, searchableType
' and lastTradingDateColl. These should run before name lookups, since the constructor and
' getContractTradeType consult tradeContractsColl. Quote updates reach an instance through
' updateField, which maps numeric field ids to fields by contract type, while the other shared
' helpers convert month letters, indexes and years, classify names, and split or build bracketed
' foreign futures keys.
Partial Public Class ContractInformation
    ''' <summary>
    ''' Type codes stored in contractType. getContractTradeType returns them, and updateField picks
    ''' its field-id table by them, with types 1 and 3 sharing one table.
    ''' </summary>
    Public Const CONTRACT_TYPE_LOCAL_FUTURES As Integer = 1
    Public Const CONTRACT_TYPE_LOCAL_INDEX As Integer = 2
    Public Const CONTRACT_TYPE_LOCAL_STOCK_FUTURES As Integer = 3
    Public Const CONTRACT_TYPE_FOREIGN_FUTURES As Integer = 10
    Public Const CONTRACT_TYPE_OTHERS As Integer = 99

    ''' <summary>
    ''' Used two ways: a whole name equal to it marks an index contract, while a matching
    ''' three-letter prefix marks local futures in initTradeContract and getContractTradeType.
    ''' </summary>
    Public Const CAL_HSI As String = "HSI"
    Public Const CAL_HHI As String = "HHI"
    ''' <summary>
    ''' isIndex accepts these keys alongside the bare HSI and HHI names.
    ''' </summary>
    Public Const HSI_INDEX As String = "HSI_INDEX"
    Public Const HHI_INDEX As String = "HHI_INDEX"

    ' This is the value passed to the parametric rate module
    ' for A.O's orders
    Public Const constAOValue As Integer = 99999

    ' The contracts have been activated, receiving from the Quote feeder
    Public Shared activeContractsColl As Collection

    ' The contracts allow to trade for certain board...
    Public Shared tradeContractsColl As Collection


    ' The contracts allow to trade the Foreign futures
    Public Shared tradeContractsFF As Collection


    ' Collection of available futures type
    Public Shared futuresType As Collection

    ' Collection of available futures month
    Public Shared futuresMonth As Collection

    ' Collection of available option index
    Public Shared optionMonth As Collection
    ''' <summary>
    ''' Holds the prefixes HSI, MHI, HHI and MCH that begin any non-roll trade contract name of any
    ''' length. initTradeContract adds them in that fixed order.
    ''' </summary>
    Public Shared searchableType As Collection
    ''' <summary>
    ''' Holds ExpDate entries keyed by year text plus a two-digit month. initExpiredDate fills it
    ''' and findExpiredDate reads it.
    ''' </summary>
    Public Shared lastTradingDateColl As Collection

    Public Shared HSIPreviousClose As Double = 0
    Public Shared HHIPreviousClose As Double = 0

    Public Shared fgBidAndAskCurrentContract As String = ""
    Public Shared fgPriceCurrentContract As String = ""
    Public Shared fgOpt_PriceCurrentContract As String = ""

    ''' <summary>
    ''' Set by the constructor, as the index feeder for the exact names HSI and HHI and the other
    ''' feed for every other name.
    ''' </summary>
    Public contractFeed As String

    ''' <summary>
    ''' The key this object is stored under in tradeContractsColl and activeContractsColl. Index
    ''' field 1 in updateField can overwrite it, which leaves the collection key as it was.
    ''' </summary>
    Public contractName As String

    ' 1:local futures; 2:index; 3:local stock futures; 10:foreign futures; 99:others
    Public contractType As Integer

    ' Contract fields

    ' For Foreign futures
    Public contractMarket As String
    Public contractNameWithoutMarket As String
    Public contractFullName As String

    ''' <summary>
    ''' Filled only by foreign futures field ids 30 and 31.
    ''' </summary>
    Public contractMonth As Integer
    Public contractYear As Integer

    ' Time (local futures & index)/LastTradeTime(FF)
    Public contractTime As String

    ' Stock/Index Status (Index fields, varied from index to index)
    Public contractIndexStatus As String

    ' Monitor Count(Index fields)
    Public contractMonitorCount As Integer

    ''' <summary>
    ''' Written by updateField through CDbl, so non-numeric text raises InvalidCastException to the
    ''' caller.
    ''' </summary>
    Public contractOpen As Double
    Public contractLast As Double
    Public contractClose As Double
    Public contractHigh As Double
    Public contractLow As Double

    ' Index Weight in Hang Seng Index Divisor
    Public contractWeight As Double
    ''' <summary>
    ''' Comes from the second field of each contract record in initTradeContract, or from index
    ''' field id 2 in updateField.
    ''' </summary>
    Public contractPrevClose As Double

    Public contractChange As Double
    ''' <summary>
    ''' Volume goes through CInt. Turnover is Integer but receives CDbl or CInt results, so a
    ''' fractional value is rounded and one beyond the Integer range raises OverflowException.
    ''' </summary>
    Public contractVolume As Integer
    Public contractTurnover As Integer
    Public contractIsPaused As Boolean
    ' The change of the Foreign Futures Contracts (ie difference with previous close)
    Public contractFFChange As String

    ''' <summary>
    ''' Five bid price levels, with level 1 the best. updateField fills them from different field
    ''' ids for local and foreign contracts, and turns the text AO into constAOValue only at level 1
    ''' for non-foreign types.
    ''' </summary>
    Public contractB_P_1 As Double
    Public contractB_P_2 As Double
    Public contractB_P_3 As Double
    Public contractB_P_4 As Double
    Public contractB_P_5 As Double
    Public contractA_P_1 As Double
    Public contractA_P_2 As Double
    Public contractA_P_3 As Double
    Public contractA_P_4 As Double
    Public contractA_P_5 As Double

    ''' <summary>
    ''' Quantities for the same five bid and ask levels, stored as Double.
    ''' </summary>
    Public contractB_Q_1 As Double
    Public contractB_Q_2 As Double
    Public contractB_Q_3 As Double
    Public contractB_Q_4 As Double
    Public contractB_Q_5 As Double
    Public contractA_Q_1 As Double
    Public contractA_Q_2 As Double
    Public contractA_Q_3 As Double
    Public contractA_Q_4 As Double
    Public contractA_Q_5 As Double

    ''' <summary>
    ''' Third field of each contract record read by initTradeContract.
    ''' </summary>
    Public delta As Double
    ''' <summary>
    ''' Absolute value of the margin table entry at 2*i+1 for the i-th contract record, so the
    ''' margin list is read as pairs aligned with the contract records. For i = 2, the entry at
    ''' index 5 is used.
    ''' </summary>
    Public MarginValue As Double

    ''' <summary>
    ''' When set to T, roll contracts (names with a slash after the first character) load even if
    ''' the server's AllowRollOrder answer is not T.
    ''' </summary>
    Public Shared RollOrder_text As String

    ''' <summary>
    ''' Sets the feed and an initial type from the name, and initTradeContract later overwrites the
    ''' type for non-roll contracts. getContractTradeType may look the name up in
    ''' tradeContractsColl, so that collection should exist before other names are constructed.
    ''' </summary>
    Public Sub New(ByRef name As String)
        contractName = name
        contractIsPaused = False
        ' Only the exact names match here, so futures names that merely start with HSI or HHI get
        ' the other feed.
        If name = CAL_HSI OrElse name = CAL_HHI Then
            contractFeed = "indexFeeder"
        Else
            contractFeed = "HKFEFeed"
        End If

        contractType = getContractTradeType(name)
    End Sub

    ' added 1.2.7.22
    Shared Sub initTradeContract()
        ' Rebuilds the trade lists from scratch on every call, since the collections below are
        ' replaced and earlier entries dropped. An exception not handled inside the loop ends the
        ' whole load and is logged.
        Try
            Dim clientChannel As FATS.RM_FATS.RMService

            clientChannel = modConnector_LF.getInstance()

            tradeContractsColl = New Collection
            futuresType = New Collection
            optionMonth = New Collection
            futuresMonth = New Collection
            searchableType = New Collection

            Dim existsHSI As Boolean = False
            Dim existsHHI As Boolean = False
            Dim existsMHI As Boolean = False
            Dim existsMCH As Boolean = False

            Dim existsHSI_FF As Boolean = False
            Dim existsHHI_FF As Boolean = False
            Dim existsMHI_FF As Boolean = False
            Dim existsMCH_FF As Boolean = False

            Dim i As Long
            Dim contractCount As Long
            'Added Margin Value 
            Dim marintContractInfo As String
            Dim MarginValueArray() As String
            Dim contractInfo As String
            Dim contractArray() As String
            Dim contract As ContractInformation
            Dim rollOrderAllowed As String

            ' Three server calls return delimited text: the contract list, the roll order
            ' permission flag and the margin table.
            contractInfo = clientChannel.GetContracts()
            rollOrderAllowed = clientChannel.AllowRollOrder()
            'Added Margin Value 
            marintContractInfo = clientChannel.GetMarginTable()

            ' Upper-casing lets the prefix comparisons against the upper-case constants match
            ' whatever casing the server sends.
            contractInfo = UCase(contractInfo)
            contractArray = Split(contractInfo, modConnector_LF.delimiter)

            ' The contract list is read as records of three fields: name, previous close, delta.
            ' With UBound 8 (nine fields), the count is (8-2)/3 = 2 and the loop runs i = 0 to 2,
            ' which covers three records; the Double quotient is rounded to Long on assignment.
            contractCount = (UBound(contractArray) - 2) / 3
            marintContractInfo = UCase(marintContractInfo)
            MarginValueArray = Split(marintContractInfo, modConnector_LF.delimiter)
            ' Replaced on each load, it receives the name of every roll contract that loads.
            RollContracts = New Collection
            For i = 0 To contractCount
                contract = New ContractInformation(contractArray(3 * i))
                ' A slash after the first character marks a roll contract, which keeps the type
                ' the constructor gave it. A roll record that fails to convert or add is skipped
                ' silently, and the loop goes on.
                If InStr(contractArray(3 * i), "/") > 1 Then
                    If (rollOrderAllowed = "T" Or RollOrder_text = "T") And InStr(contractArray(3 * i), "/") > 1 Then
                        Try
                            'Added Margin Value (margin value for Roll Order)
                            contract.contractName = contractArray(3 * i)
                            contract.contractPrevClose = contractArray(3 * i + 1)
                            contract.delta = contractArray(3 * i + 2)
                            contract.MarginValue = Math.Abs(CDbl(MarginValueArray(2 * i + 1)))
                            ' The contract is added under its name to both collections, so a
                            ' repeated name raises here and that record is skipped.
                            tradeContractsColl.Add(contract, contract.contractName)
                            RollContracts.Add(contractArray(3 * i), contractArray(3 * i))
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    ' Names starting with GLD are left out of the trade list.
                    If Not contractArray(3 * i).StartsWith("GLD") Then
                        With contract
                            .contractName = contractArray(3 * i)
                            .contractPrevClose = contractArray(3 * i + 1)
                            .delta = contractArray(3 * i + 2)
                            ' Added Margin Value (margin value for normal order)
                            .MarginValue = Math.Abs(CDbl(MarginValueArray(2 * i + 1)))
                            ' check for equal month
                            If contractArray(3 * i).Length <= 5 Then
                                ' The containment test guards Add, because Collection.Add raises
                                ' on a repeated key.
                                If Not isObjectContainedInCollection(futuresMonth, Right(contractArray(3 * i), 2)) Then
                                    futuresMonth.Add(Right(contractArray(3 * i), 2), Right(contractArray(3 * i), 2))
                                End If

                                If contractArray(3 * i).Substring(0, 3) = CAL_HSI Then
                                    existsHSI = True
                                ElseIf contractArray(3 * i).Substring(0, 3) = CAL_HHI Then
                                    existsHHI = True
                                ElseIf contractArray(3 * i).Substring(0, 3) = "MHI" Then
                                    existsMHI = True
                                ElseIf contractArray(3 * i).Substring(0, 3) = "MCH" Then
                                    existsMCH = True
                                End If
                            End If
                            ' This prefix check runs for names of any length, so searchableType
                            ' can list a prefix that futuresType lacks.
                            If contractArray(3 * i).Substring(0, 3) = CAL_HSI Then
                                existsHSI_FF = True
                            ElseIf contractArray(3 * i).Substring(0, 3) = CAL_HHI Then
                                existsHHI_FF = True
                            ElseIf contractArray(3 * i).Substring(0, 3) = "MHI" Then
                                existsMHI_FF = True
                            ElseIf contractArray(3 * i).Substring(0, 3) = "MCH" Then
                                existsMCH_FF = True
                            End If

                            ' The type here depends only on the prefix, while getContractTradeType
                            ' also requires at least five characters.
                            If .contractName.Substring(0, 3) = CAL_HSI OrElse .contractName.Substring(0, 3) = "MHI" OrElse .contractName.Substring(0, 3) = CAL_HHI OrElse .contractName.Substring(0, 3) = "MCH" Then
                                .contractType = CONTRACT_TYPE_LOCAL_FUTURES
                            Else
                                .contractType = CONTRACT_TYPE_LOCAL_STOCK_FUTURES
                            End If
                        End With
                        ' A repeated name raises on Add and is ignored, so the first record with
                        ' that name stays.
                        Try
                            tradeContractsColl.Add(contract, contract.contractName)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
            ' The order here is fixed (HSI, MHI, HHI, MCH), whatever order the server sent.
            If existsHSI Then futuresType.Add(CAL_HSI)
            If existsMHI Then futuresType.Add("MHI")
            If existsHHI Then futuresType.Add(CAL_HHI)
            If existsMCH Then futuresType.Add("MCH")

            If existsHSI_FF Then searchableType.Add(CAL_HSI)
            If existsMHI_FF Then searchableType.Add("MHI")
            If existsHHI_FF Then searchableType.Add(CAL_HHI)
            If existsMCH_FF Then searchableType.Add("MCH")

            ' futuresMonth is sorted in place only after all records are read.
            sortFuturesCode()
        Catch e As Exception
            writeErrorLog("ContractInformation", "initTradeContract", e, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the server's last trading date text. The first three fields are today's year, month
    ''' and day, and each later group of three is a contract month's last trading year, month and
    ''' day. It sets todayDate, the lunch break bounds and lastTradingDateColl.
    ''' </summary>
    Shared Sub initExpiredDate()
        Try
            Dim clientChannel As FATS.RM_FATS.RMService
            Dim result As String
            Dim contractArray() As String
            Dim contractCount As Long
            Dim i As Integer
            Dim exDate As String
            Dim exp As ExpDate
            Dim yearMonth As String
            Dim marketHalfDay As String

            clientChannel = modConnector_LF.getInstance()
            result = clientChannel.GetLastTradingDate

            contractArray = Split(result, modConnector_LF.delimiter)

            ' Builds d-MMM-yyyy text, picking the month name from monthString with a zero-based
            ' index, so month 3 reads monthString(2).
            exDate = contractArray(2) & "-" & modGlobalConstants.monthString(CInt(contractArray(1)) - 1) & "-" & contractArray(0)

            ' If the text is not a date in the current culture, today's local date is used
            ' instead.
            If IsDate(exDate) Then

                Try
                    ' the short date format may be different from output from FATS server (which is d-MMM-yyyy), so always 
                    ' use the standard format d-MMM-yyyy to parsing this date. Added at 1.0.0.40
                    todayDate = DateTime.ParseExact(exDate, "d-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowInnerWhite)
                Catch e As Exception
                    ' Falls back to current-culture parsing only when the fixed-format invariant
                    ' parse fails.
                    todayDate = CDate(exDate)
                End Try
            Else : todayDate = Today
            End If

            '  The below is edited for calculating the random lunch time for Half-Day Market(S.E.A.). Added at 1.4.2.5
            marketHalfDay = clientChannel.HalfDayMarket

            ' T selects the later lunch start of 13:00:30, otherwise 12:30:30. The lunch end below
            ' is the same on both paths.
            If marketHalfDay = "T" Then
                marketLunchStart = New DateTime(todayDate.Year, todayDate.Month, todayDate.Day, 13, 0, 30)
            Else : marketLunchStart = New DateTime(todayDate.Year, todayDate.Month, todayDate.Day, 12, 30, 30)
            End If

            marketLunchEnd = New DateTime(todayDate.Year, todayDate.Month, todayDate.Day, 14, 29, 30)

            contractCount = UBound(contractArray)

            lastTradingDateColl = New Collection

            ' Starts at i = 1 to skip today's group. With UBound 8, the bound is (8-2)/3 = 2, so
            ' the groups at fields 3-5 and 6-8 are read.
            For i = 1 To (contractCount - 2) / 3
                exDate = contractArray(3 * i + 2) & "-" & modGlobalConstants.monthString(CInt(contractArray(3 * i + 1)) - 1) & "-" & contractArray(3 * i)
                ' The key is the year text as sent followed by a two-digit month, so month 3
                ' becomes 03. findExpiredDate formats the year as four digits, so only four-digit
                ' year text will match.
                yearMonth = contractArray(3 * i) & Format(CLng(contractArray(3 * i + 1)), "00")
                exp = New ExpDate()
                With exp
                    .yearMonth = yearMonth
                    .year = CLng(contractArray(3 * i))
                    .month = CLng(contractArray(3 * i + 1))
                    .day = CLng(contractArray(3 * i + 2))
                    ' Unlike todayDate, this parse has no fallback. Text that does not parse
                    ' raises, ends the loop and is logged by the outer handler, leaving the groups
                    ' read so far.
                    .exDate = DateTime.ParseExact(exDate, "d-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowInnerWhite)
                End With
                ' A repeated year-month key also raises on Add and ends the loop the same way.
                lastTradingDateColl.Add(exp, yearMonth)
                exp = Nothing
            Next
        Catch e As Exception
            writeErrorLog("ContractInformation", "initExpiredDate", e, "", "", True)
        End Try
    End Sub

    ' added 1.2.7.22
    Public Shared Function getActiveContract(ByRef contractName As String) As ContractInformation
        ' Returns Nothing when no contract has been added yet or the name is not a key. The
        ' NullReferenceException branch assigns nothing, so it also returns Nothing.
        If IsNothing(activeContractsColl) Then
            getActiveContract = Nothing
        Else
            Try
                getActiveContract = activeContractsColl.Item(contractName)
            Catch nullRefException As System.NullReferenceException
            Catch argException As System.ArgumentException
                getActiveContract = Nothing
            Catch indexOutOfRangeException As System.IndexOutOfRangeException
                getActiveContract = Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when the name is absent. The collection itself is not checked for Nothing,
    ''' so initTradeContract must have created it first or the null reference reaches the caller.
    ''' </summary>
    Public Shared Function getTradeContract(ByRef contractName As String) As ContractInformation
        Try
            getTradeContract = tradeContractsColl.Item(contractName)
        Catch argException As System.ArgumentException
            getTradeContract = Nothing
        Catch indexOutOfRangeException As System.IndexOutOfRangeException
            getTradeContract = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes a live contract by name; an unknown name is only written to the console.
    ''' </summary>
    Public Shared Sub delContract(ByRef contractName As String)
        Try
            activeContractsColl.Remove(contractName)
        Catch argException As System.ArgumentException
            Console.WriteLine("ContractInformation: delContract" + argException.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates activeContractsColl on first use. A contract whose name is already a key is rejected
    ''' with a console message, and the earlier object stays.
    ''' </summary>
    Public Shared Sub addContract(ByRef contract As ContractInformation)
        If IsNothing(activeContractsColl) Then
            activeContractsColl = New Collection
        End If

        Try
            activeContractsColl.Add(contract, contract.contractName)
        Catch argException As System.ArgumentException
            Console.WriteLine("ContractInformation: addContract" + argException.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The contractType parameter hides the field of the same name, so the table used is the one
    ''' for the type the caller passes, not the instance's own type. Ids not listed are ignored, and
    ''' id 3 for local contracts and id 8 for index contracts are accepted but store nothing.
    ''' </summary>
    Sub updateField(ByVal contractType As Integer, ByRef fid As Integer, ByVal value As String)
        Dim timePart As String

        If contractType = CONTRACT_TYPE_LOCAL_FUTURES Or contractType = CONTRACT_TYPE_LOCAL_STOCK_FUTURES Then
            Select Case fid
                Case 3 ' Buy Price
                Case 11 ' Last
                    contractLast = CDbl(value)
                Case 12 ' Open
                    contractOpen = CDbl(value)
                Case 13 ' High
                    contractHigh = CDbl(value)
                Case 41 ' Low
                    contractLow = CDbl(value)
                Case 16 ' Volume
                    contractVolume = CInt(value)
                Case 17 ' Turnover
                    contractTurnover = CDbl(value)
                Case 18 ' Best Bid Buy Price 1
                    ' The string parameter receives the text 99999, which CDbl then turns into
                    ' 99999.0.
                    If value.Equals("AO") Then value = constAOValue
                    contractB_P_1 = CDbl(value)
                Case 19 ' Best Bid Buy Price 2
                    contractB_P_2 = CDbl(value)
                Case 20  ' Best Bid Buy Price 3
                    contractB_P_3 = CDbl(value)
                Case 21 ' Best Bid Buy Price 4
                    contractB_P_4 = CDbl(value)
                Case 22 ' Best Bid Buy Price 5
                    contractB_P_5 = CDbl(value)

                Case 23  ' Best Offer Sell Price 1
                    If value.Equals("AO") Then value = constAOValue
                    contractA_P_1 = CDbl(value)
                Case 24 ' Best Offer Sell Price 2
                    contractA_P_2 = CDbl(value)
                Case 25 ' Best Offer Sell Price 3
                    contractA_P_3 = CDbl(value)
                Case 26 ' Best Offer Sell Price 4
                    contractA_P_4 = CDbl(value)
                Case 27 ' Best Offer Sell Price 5
                    contractA_P_5 = CDbl(value)

                Case 28  ' Best Bid Buy Quantity 1
                    contractB_Q_1 = CDbl(value)
                Case 29 ' Best Bid Buy Quantity 2
                    contractB_Q_2 = CDbl(value)
                Case 30 ' Best Bid Buy Quantity 3
                    contractB_Q_3 = CDbl(value)
                Case 31 ' Best Bid Buy Quantity 4
                    contractB_Q_4 = CDbl(value)
                Case 32 ' Best Bid Buy Quantity 5
                    contractB_Q_5 = CDbl(value)

                Case 33  ' Best Offer Sell Quantity 1
                    contractA_Q_1 = CDbl(value)
                Case 34 ' Best Offer Sell Quantity 2
                    contractA_Q_2 = CDbl(value)
                Case 35 ' Best Offer Sell Quantity 3
                    contractA_Q_3 = CDbl(value)
                Case 36 ' Best Offer Sell Quantity 4
                    contractA_Q_4 = CDbl(value)
                Case 37 ' Best Offer Sell Quantity 5
                    contractA_Q_5 = CDbl(value)

                    ' Bursa Index
                Case 201
                    ' Keeps the last eight characters and stores them only if they contain a
                    ' colon, so text without a time part leaves LastUpdateTime unchanged.
                    timePart = Right(value, 8)
                    If (InStr(timePart, ":") > 0) Then
                        LastUpdateTime = timePart
                    End If

                Case Else

            End Select
        ElseIf contractType = CONTRACT_TYPE_LOCAL_INDEX Then
            Select Case fid
                Case 1 ' Index Name
                    ' Overwrites contractName, but the key this object is stored under in the
                    ' collections stays the same.
                    contractName = value
                Case 2 'Index Prev Close
                    contractPrevClose = CDbl(value)
                Case 3 ' Index Last
                    contractLast = CDbl(value)
                Case 4 'Index Best Bid Buy Price 1
                    If value.Equals("AO") Then value = constAOValue
                    contractB_P_1 = CDbl(value)
                Case 5  ' Index Best Offer Sell Price 1
                    If value.Equals("AO") Then value = constAOValue
                    contractA_P_1 = CDbl(value)
                Case 6 ' Index Weight in Hang Seng Index Divisor
                    contractWeight = CDbl(value)
                Case 7  ' Stock Status
                    contractIndexStatus = value
                Case 8 'Monitor Count
                Case 201 ' Bursa Index
                    ' Uses the same time extraction as local futures, but stores the result in
                    ' this contract's contractTime.
                    timePart = Right(value, 8)
                    If (InStr(timePart, ":") > 0) Then
                        contractTime = timePart
                    End If
                Case Else
            End Select
        ElseIf contractType = CONTRACT_TYPE_FOREIGN_FUTURES Then
            ' Foreign futures use their own id numbering: bid price 1 is id 5 here but id 18 for
            ' local futures.
            Select Case fid
                Case 1  ' Full Name
                    contractFullName = value
                Case 3  ' Name without Market
                    contractNameWithoutMarket = value
                Case 4 ' market
                    contractMarket = value
                Case 5 ' Best Bid Buy Price 1
                    ' Foreign futures get no AO substitution, so the text AO here raises on CDbl.
                    contractB_P_1 = CDbl(value)
                Case 33 ' Best Bid Buy Price 2
                    contractB_P_2 = CDbl(value)
                Case 34 ' Best Bid Buy Price 3
                    contractB_P_3 = CDbl(value)
                Case 56 ' Best Bid Buy Price 4
                    contractB_P_4 = CDbl(value)
                Case 57 ' Best Bid Buy Price 5
                    contractB_P_5 = CDbl(value)

                Case 15 ' Best Bid Buy Qty 1
                    contractB_Q_1 = CDbl(value)
                Case 37 ' Best Bid Buy Qty 2
                    contractB_Q_2 = CDbl(value)
                Case 38 ' Best Bid Buy Qty 3
                    contractB_Q_3 = CDbl(value)
                Case 70 ' Best Bid Buy Qty 4
                    contractB_Q_4 = CDbl(value)
                Case 71 ' Best Bid Buy Qty 5
                    contractB_Q_5 = CDbl(value)

                Case 6 ' Best Offer Sell Price 1
                    contractA_P_1 = CDbl(value)
                Case 35 ' Best Offer Sell Price 2
                    contractA_P_2 = CDbl(value)
                Case 36 ' Best Offer Sell Price 3
                    contractA_P_3 = CDbl(value)
                Case 63 ' Best Offer Sell Price 4
                    contractA_P_4 = CDbl(value)
                Case 64 ' Best Offer Sell Price 5
                    contractA_P_5 = CDbl(value)

                Case 16 ' Best Offer Sell Qty 1
                    contractA_Q_1 = CDbl(value)
                Case 39 ' Best Offer Sell Qty 2
                    contractA_Q_2 = CDbl(value)
                Case 40 ' Best Offer Sell Qty 3
                    contractA_Q_3 = CDbl(value)
                Case 77 ' Best Offer Sell Qty 4
                    contractA_Q_4 = CDbl(value)
                Case 78 ' Best Offer Sell Qty 5
                    contractA_Q_5 = CDbl(value)

                Case 7 ' High
                    contractHigh = CDbl(value)
                Case 8  ' Low
                    contractLow = CDbl(value)
                Case 9 ' Last
                    contractLast = CDbl(value)

                Case 13
                    contractOpen = CDbl(value) ' Open

                Case 30
                    contractMonth = CInt(value) ' Month

                Case 31
                    contractYear = CInt(value) ' YEAR

                Case 47
                    ' Stored as received, without the time extraction used for index contracts.
                    contractTime = value ' lastest quote time

                Case 51
                    contractTurnover = CInt(value) ' Turnover

                Case 11 ' change
                    ' Kept as text, not converted to a number.
                    contractFFChange = value

                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Orders futuresMonth by date with an in-place exchange sort. Each code, a month letter then a
    ''' year digit, scores year*100 plus month index, so H5 scores year*100+2 and comes before M5 at
    ''' year*100+5. A letter outside the table scores as January, and a non-digit year scores as
    ''' year 0.
    ''' </summary>
    Private Shared Sub sortFuturesCode()
        Dim a As String
        Dim b As String
        Dim c As String
        Dim aValue As Integer
        Dim bValue As Integer
        Dim yearStr As String
        Dim mthStr As String

        ' After each inner pass, position i holds the smallest remaining code.
        For i As Integer = 1 To futuresMonth.Count
            a = CStr(futuresMonth(i))
            For j As Integer = i + 1 To futuresMonth.Count
                b = CStr(futuresMonth(j))

                c = Right(a, 2)
                yearStr = Right(c, 1)
                aValue = getYearFromCode(yearStr) * 100
                mthStr = Left(c, 1)
                aValue = aValue + getFuturesMonthIndexFromCode(mthStr)

                c = Right(b, 2)
                yearStr = Right(c, 1)
                bValue = getYearFromCode(yearStr) * 100
                mthStr = Left(c, 1)
                bValue = bValue + getFuturesMonthIndexFromCode(mthStr)

                ' Swaps positions i and j using keys equal to the values. b is inserted before i,
                ' then a is removed and inserted after j-1, the old position of b. a then takes
                ' b's value, so later comparisons use the new item at i.
                If aValue > bValue Then
                    futuresMonth.Remove(b)
                    futuresMonth.Add(b, b, i)
                    futuresMonth.Remove(a)
                    futuresMonth.Add(a, a, , j - 1)
                    a = b
                End If
            Next
        Next
    End Sub

    'Future month string is sorted as follow:
    'F - Jan,G - Feb, H - Mar, J - Apr, K - May, M - Jun,
    'N - Jul, Q - Aug, U - Sep, V - Oct, X - Nov, Z - Dec

    Public Shared Function getFuturesMonthCodeFromIndex(ByRef index As Integer) As String
        ' Maps 0-11 to the futures month letters listed above; any other index leaves the result
        ' Nothing.
        Select Case index
            Case 0
                getFuturesMonthCodeFromIndex = "F"
            Case 1
                getFuturesMonthCodeFromIndex = "G"
            Case 2
                getFuturesMonthCodeFromIndex = "H"
            Case 3
                getFuturesMonthCodeFromIndex = "J"
            Case 4
                getFuturesMonthCodeFromIndex = "K"

            Case 5
                getFuturesMonthCodeFromIndex = "M"
            Case 6
                getFuturesMonthCodeFromIndex = "N"
            Case 7
                getFuturesMonthCodeFromIndex = "Q"
            Case 8
                getFuturesMonthCodeFromIndex = "U"
            Case 9
                getFuturesMonthCodeFromIndex = "V"

            Case 10
                getFuturesMonthCodeFromIndex = "X"
            Case 11
                getFuturesMonthCodeFromIndex = "Z"
        End Select
    End Function

    ''' <summary>
    ''' Inverse of getFuturesMonthCodeFromIndex. Any letter not in the list returns 0, the same as
    ''' F.
    ''' </summary>
    Public Shared Function getFuturesMonthIndexFromCode(ByRef code As String) As Integer
        Select Case code
            Case "F"
                getFuturesMonthIndexFromCode = 0
            Case "G"
                getFuturesMonthIndexFromCode = 1
            Case "H"
                getFuturesMonthIndexFromCode = 2
            Case "J"
                getFuturesMonthIndexFromCode = 3
            Case "K"
                getFuturesMonthIndexFromCode = 4

            Case "M"
                getFuturesMonthIndexFromCode = 5
            Case "N"
                getFuturesMonthIndexFromCode = 6
            Case "Q"
                getFuturesMonthIndexFromCode = 7
            Case "U"
                getFuturesMonthIndexFromCode = 8
            Case "V"
                getFuturesMonthIndexFromCode = 9

            Case "X"
                getFuturesMonthIndexFromCode = 10
            Case "Z"
                getFuturesMonthIndexFromCode = 11
        End Select
    End Function

    'Option month string is sorted as follow:
    'Call option: A - Jan, B - Feb, C - Mar, D - Apr, E - May, F - Jun
    '             G - Jul, H - Aug, I - Sep, J - Oct, K - Nov, L - Dec
    'Put  option: M - Jan, N - Feb, O - Mar, P - Apr, Q - May, R - Jun
    '             S - Jul, T - Aug, U - Sep, V - Oct, W - Nov, X - Dec
    Public Shared Function getOptionMonthCodeFromIndex(ByRef index As Integer, ByVal callPutOption As Integer) As String
        ' 0 selects the call letters and any other value the put letters; an index outside 0-11
        ' returns Nothing.
        If callPutOption = 0 Then ' call option
            Select Case index
                Case 0
                    getOptionMonthCodeFromIndex = "A"
                Case 1
                    getOptionMonthCodeFromIndex = "B"
                Case 2
                    getOptionMonthCodeFromIndex = "C"
                Case 3
                    getOptionMonthCodeFromIndex = "D"
                Case 4
                    getOptionMonthCodeFromIndex = "E"

                Case 5
                    getOptionMonthCodeFromIndex = "F"
                Case 6
                    getOptionMonthCodeFromIndex = "G"
                Case 7
                    getOptionMonthCodeFromIndex = "H"
                Case 8
                    getOptionMonthCodeFromIndex = "I"
                Case 9
                    getOptionMonthCodeFromIndex = "J"

                Case 10
                    getOptionMonthCodeFromIndex = "K"
                Case 11
                    getOptionMonthCodeFromIndex = "L"
            End Select
        Else ' put option
            Select Case index
                Case 0
                    getOptionMonthCodeFromIndex = "M"
                Case 1
                    getOptionMonthCodeFromIndex = "N"
                Case 2
                    getOptionMonthCodeFromIndex = "O"
                Case 3
                    getOptionMonthCodeFromIndex = "P"
                Case 4
                    getOptionMonthCodeFromIndex = "Q"

                Case 5
                    getOptionMonthCodeFromIndex = "R"
                Case 6
                    getOptionMonthCodeFromIndex = "S"
                Case 7
                    getOptionMonthCodeFromIndex = "T"
                Case 8
                    getOptionMonthCodeFromIndex = "U"
                Case 9
                    getOptionMonthCodeFromIndex = "V"

                Case 10
                    getOptionMonthCodeFromIndex = "W"
                Case 11
                    getOptionMonthCodeFromIndex = "X"
            End Select
        End If
    End Function


    Public Shared Function getOptionMonthIndexFromCode(ByRef code As String) As Integer
        ' Call letters map to 0-11 and put letters to 12-23, so callers tell a put by an index of
        ' 12 or more. An unknown letter returns 0, which reads as a January call.
        Select Case code
            Case "A"
                getOptionMonthIndexFromCode = 0
            Case "B"
                getOptionMonthIndexFromCode = 1
            Case "C"
                getOptionMonthIndexFromCode = 2
            Case "D"
                getOptionMonthIndexFromCode = 3
            Case "E"
                getOptionMonthIndexFromCode = 4

            Case "F"
                getOptionMonthIndexFromCode = 5
            Case "G"
                getOptionMonthIndexFromCode = 6
            Case "H"
                getOptionMonthIndexFromCode = 7
            Case "I"
                getOptionMonthIndexFromCode = 8
            Case "J"
                getOptionMonthIndexFromCode = 9

            Case "K"
                getOptionMonthIndexFromCode = 10
            Case "L"
                getOptionMonthIndexFromCode = 11

            Case "M"
                getOptionMonthIndexFromCode = 12
            Case "N"
                getOptionMonthIndexFromCode = 13
            Case "O"
                getOptionMonthIndexFromCode = 14
            Case "P"
                getOptionMonthIndexFromCode = 15
            Case "Q"
                getOptionMonthIndexFromCode = 16

            Case "R"
                getOptionMonthIndexFromCode = 17
            Case "S"
                getOptionMonthIndexFromCode = 18
            Case "T"
                getOptionMonthIndexFromCode = 19
            Case "U"
                getOptionMonthIndexFromCode = 20
            Case "V"
                getOptionMonthIndexFromCode = 21

            Case "W"
                getOptionMonthIndexFromCode = 22
            Case "X"
                getOptionMonthIndexFromCode = 23
        End Select
    End Function


    ' Return The year depends on the option last digit.
    ' In StockOption Module.
    Public Shared Function getYearFromCode(ByRef inputYearLastDigit As String) As Integer
        Dim inputDigit As Integer
        Dim year2 As Long


        Try
            inputDigit = Integer.Parse(inputYearLastDigit)
            ' Puts the digit in the current decade and moves it up ten years when it lands five or
            ' more years from the current year. If the current year ends in 8, digit 2 lands six
            ' years away and becomes the decade base plus 12, while digit 5 stays at base plus 5;
            ' non-numeric text returns 0.
            year2 = ((Year(Now()) - Year(Now()) Mod 10) + CLng(inputDigit))
            If Math.Abs(Year(Now()) - year2) < 5 Then
                getYearFromCode = year2
            Else
                getYearFromCode = year2 + 10
            End If
        Catch argException As System.FormatException
            getYearFromCode = 0
        End Try
    End Function

    Public Shared Sub displayActiveContracts()
        Dim i As Integer
        Dim output As String

        For i = 1 To activeContractsColl.Count
            output = output & activeContractsColl.Item(i).contractName & " "
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 for names of five characters or fewer. Longer names have their second-to-last
    ''' character read as an option month letter, giving 1 for a call letter and 2 for a put letter;
    ''' an unknown letter maps to index 0 and so returns 1.
    ''' </summary>
    Public Shared Function getContractType(ByRef contractName As String) As Integer
        Dim x As Object
        Dim y As Object

        If Len(contractName) <= 5 Then
            Return 0
        End If

        x = Left(Right(contractName, 2), 1)
        y = getOptionMonthIndexFromCode(x)

        Select Case y
            Case Is < 12 ' Call
                Return 1
            Case Is >= 12 ' Put
                Return 2
            Case Else
                Return -1
        End Select
    End Function

    Public Shared Function findExpiredDate(ByVal contractName As String) As Date
        Dim tmpIndex As Integer
        Dim yearMonth As String
        Dim x As String

        ' Reads the second-to-last character as an option month letter, folding puts onto the same
        ' month (O at 14 becomes 2, March), and the last character as the year digit. A name
        ' ending C5 looks up getYearFromCode("5") formatted 0000 followed by 03. Any failure,
        ' including a missing key or an unloaded collection, returns todayDate.
        Try
            x = Left(Right(contractName, 2), 1)
            tmpIndex = getOptionMonthIndexFromCode(x)

            If tmpIndex >= 12 Then
                tmpIndex = tmpIndex - 12
            End If

            x = Right(contractName, 1)
            yearMonth = Format(ContractInformation.getYearFromCode(x), "0000") + Format(tmpIndex + 1, "00")
            findExpiredDate = lastTradingDateColl.Item(yearMonth).exDate
        Catch e As Exception
            findExpiredDate = todayDate
        End Try
    End Function
    ''' <summary>
    ''' Checks in order: the exact index names, then one of the four futures prefixes on a name of
    ''' at least five characters, then membership in tradeContractsColl, a leading bracket, and
    ''' membership in tradeContractsFF. Anything else is others, so a four-character name starting
    ''' with HSI falls through to the later checks.
    ''' </summary>
    Public Shared Function getContractTradeType(ByVal name As String) As Integer
        If name = CAL_HSI OrElse name = CAL_HHI OrElse name = "CAL_HSI" OrElse name = "CAL_HHI" Then
            Return CONTRACT_TYPE_LOCAL_INDEX
        Else
            Dim x As Integer
            If name.StartsWith(CAL_HSI) OrElse name.StartsWith("MHI") OrElse name.StartsWith(CAL_HHI) OrElse name.StartsWith("MCH") Then
                x = 1
            Else : x = 0
            End If
            If x > 0 And Len(name) >= 5 Then
                Return CONTRACT_TYPE_LOCAL_FUTURES
            ElseIf Not IsNothing(getTradeContract(name)) Then 'this might have data error
                Return CONTRACT_TYPE_LOCAL_STOCK_FUTURES
            ElseIf name.StartsWith("[") Then 'index foriegn futures
                Return CONTRACT_TYPE_FOREIGN_FUTURES
            ElseIf Not IsNothing(tradeContractsFF) Then
                If isObjectContainedInCollection(tradeContractsFF, name) Then 'added for FF subscription
                    Return CONTRACT_TYPE_FOREIGN_FUTURES
                End If
            End If
            Return CONTRACT_TYPE_OTHERS
        End If
    End Function

    ''' <summary>
    ''' True for the two index keys and the bare names HSI and HHI.
    ''' </summary>
    Public Shared Function isIndex(ByRef key As String) As Boolean
        Dim returnValue As Boolean = False

        If (key = HSI_INDEX) OrElse (key = HHI_INDEX) OrElse (key = CAL_HSI) OrElse (key = CAL_HHI) Then
            returnValue = True
        End If
        isIndex = returnValue
    End Function
    Public Shared Function getFFMarket(ByVal longContractCode As String) As String
        'contract code with market
        Dim market As String
        ' Returns the text between the first [ and the first ], so [ABC]XYZR gives ABC. Both
        ' brackets must be present with ] after [, or Substring raises.
        market = longContractCode.Substring(longContractCode.IndexOf("[") + 1, longContractCode.IndexOf("]") - longContractCode.IndexOf("[") - 1)

        getFFMarket = market
    End Function

    Public Shared Function getFFContract(ByVal longContractCode As String) As String
        'contract code without market
        Dim pos As Integer
        Dim contract As String
        ' Returns the text after the first ] without its last character, so [ABC]XYZR gives XYZ,
        ' dropping the R that generateFFRequestKey appends. Without a ], the input comes back
        ' whole, last character included.
        pos = longContractCode.IndexOf("]")
        If pos <> -1 Then
            contract = longContractCode.Substring(pos + 1, longContractCode.Length - pos - 2)
        Else
            contract = longContractCode
        End If
        getFFContract = contract
    End Function
    ''' <summary>
    ''' Builds the bracketed key that getFFMarket and getFFContract take apart: market ABC and
    ''' contract XYZ give [ABC]XYZR.
    ''' </summary>
    Public Shared Function generateFFRequestKey(ByVal market As String, ByVal contract As String) As String
        generateFFRequestKey = "[" & market & "]" & contract & "R"
    End Function

End Class
