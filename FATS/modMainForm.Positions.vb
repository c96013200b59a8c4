' Refreshes the account's trading state held in shared data on AccountAveragePrice,
' AccountPositionsFF and AccountEquityFF from two remote services, and keeps it current between
' refreshes. loadAveragePrice rebuilds the day-trade and all-trade position collections and the
' balance figures from the LF service, and stops or restarts contract monitoring as contracts
' leave or join the position list. adjustAccountPositions then folds each new fill into both
' collections, and calculateAccountPositions turns the all-trade collection into net prices,
' per-contract P/L and the total FPL. The FF routines rebuild futures positions and per-currency
' equity from the FF service, and reconnect/reconnectFF re-create a connector and log in again
' after a failure.
Option Strict Off
Option Explicit On

Partial Module modMainForm
    ''' <summary>
    ''' Rebuilds both position collections and the balance fields from the LF service, and any
    ''' exception sends it to reconnect().
    ''' </summary>
    Sub loadAveragePrice()
        Dim tempAccountAveragePrice As AccountAveragePrice
        Dim ubount As Long
        Dim extractArray() As String
        Dim holdAveragePrice As String
        Dim counter As Long
        Dim err As Exception
        Dim eMarketDataAddress As RM_FATS.RMService

        Try
            eMarketDataAddress = modConnector_LF.getInstance()
            If IsNothing(AccountAveragePrice.dayTradeCollection) Then
                AccountAveragePrice.dayTradeCollection = New Collection
            Else
                ' Count is read once when the loop starts and Remove(1) always takes the current
                ' first item, so this empties the collection however many items it holds.
                For counter = 1 To AccountAveragePrice.dayTradeCollection.Count
                    AccountAveragePrice.dayTradeCollection.Remove(1)
                Next
            End If
            ' The reply is a flat delimited list with 8 fields per contract: contract, bought
            ' quantity, sold quantity, net quantity, average bought price, average sold price, net
            ' price and P/L.
            holdAveragePrice = eMarketDataAddress.GetAvgPrice(AccountInformation.currentAccountString, "T")
            extractArray = Split(holdAveragePrice, modConnector_LF.delimiter)
            ubount = UBound(extractArray)
            ' The bound counts whole 8-field records. For example, two records give 16 fields, so
            ' ubount is 15 and (15 - 7) / 8 = 1, and the loop reads records 0 and 1.
            For counter = 0 To (ubount - 7) / 8
                tempAccountAveragePrice = New AccountAveragePrice
                With tempAccountAveragePrice
                    .contract = extractArray(8 * counter)
                    .bid = CLng(extractArray(8 * counter + 1))
                    .ask = CLng(extractArray(8 * counter + 2))
                    .net = CLng(extractArray(8 * counter + 3))
                    .bought = CDbl(extractArray(8 * counter + 4))
                    .sold = CDbl(extractArray(8 * counter + 5))
                    .netPrice = CDbl(extractArray(8 * counter + 6))
                    .PL = CDbl(extractArray(8 * counter + 7))
                End With
                Try
                    ' The contract is the collection key, so a repeated contract throws here and
                    ' is skipped. The first record for that contract is kept.
                    AccountAveragePrice.dayTradeCollection.Add(tempAccountAveragePrice, tempAccountAveragePrice.contract)
                Catch err
                End Try
            Next
            If IsNothing(AccountAveragePrice.allTradeCollection) Then
                AccountAveragePrice.allTradeCollection = New Collection
            Else
                For counter = 1 To AccountAveragePrice.allTradeCollection.Count
                    ' Item 1 is always the one examined, because the Remove below shifts the next
                    ' item into first place.
                    If isObjectContainedInCollection(keepAliveContracts, CStr(AccountAveragePrice.allTradeCollection(1).contract)) = False Then
                        ' Contracts in neither keepAliveContracts nor defaultContracts have their
                        ' monitoring stopped before the list is cleared. The loop further down
                        ' restarts monitoring for those still in the new list.
                        If isObjectContainedInCollection(defaultContracts, CStr(AccountAveragePrice.allTradeCollection(1).contract)) = False Then
                            'Stop updates for this contract
                            delMonitorContract(CStr(AccountAveragePrice.allTradeCollection(1).contract), True)
                        End If
                    End If
                    AccountAveragePrice.allTradeCollection.Remove(1)
                Next
            End If
            ' Same 8-field layout as the day-trade reply, here requested with "F" and stored in
            ' allTradeCollection.
            holdAveragePrice = eMarketDataAddress.GetAvgPrice(AccountInformation.currentAccountString, "F")
            extractArray = Split(holdAveragePrice, modConnector_LF.delimiter)
            ubount = UBound(extractArray)
            For counter = 0 To (ubount - 7) / 8
                tempAccountAveragePrice = New AccountAveragePrice
                With tempAccountAveragePrice
                    .contract = extractArray(8 * counter)
                    .bid = CLng(extractArray(8 * counter + 1))
                    .ask = CLng(extractArray(8 * counter + 2))
                    .net = CLng(extractArray(8 * counter + 3))
                    .bought = CDbl(extractArray(8 * counter + 4))
                    .sold = CDbl(extractArray(8 * counter + 5))
                    .netPrice = CDbl(extractArray(8 * counter + 6))
                    .PL = CDbl(extractArray(8 * counter + 7))
                End With
                Try
                    AccountAveragePrice.allTradeCollection.Add(tempAccountAveragePrice, tempAccountAveragePrice.contract)
                Catch err
                End Try
                If isObjectContainedInCollection(keepAliveContracts, tempAccountAveragePrice.contract) = False Then
                    If isObjectContainedInCollection(defaultContracts, tempAccountAveragePrice.contract) = False Then
                        'Restart updates for this contract
                        addMonitorContract(tempAccountAveragePrice.contract)
                    End If
                End If
            Next
            holdAveragePrice = eMarketDataAddress.GetAllBalance(AccountInformation.currentAccountString)
            writeNormalLog("frmMain", "fgMarketData_PLEquityRefresh", Nothing, "After GetAllBalance()", holdAveragePrice)
            ' On TIMEOUT or ERROR the routine exits early. The balance fields then keep the values
            ' from the previous successful refresh.
            If holdAveragePrice = "TIMEOUT" Then
                writeErrorLog("frmMain", "fgMarketData_PLEquityRefresh", Nothing, "TIMEOUT", "", True)
                reconnect()
                Exit Sub
            ElseIf holdAveragePrice = "ERROR" Then
                writeErrorLog("frmMain", "fgMarketData_PLEquityRefresh", Nothing, "ERROR", "", False)
                Exit Sub
            End If
            extractArray = Split(holdAveragePrice, modConnector_LF.delimiter)
            ' Seven fields (indexes 0 to 6) are needed. A shorter reply zeroes every balance field
            ' instead of filling them partly.
            If UBound(extractArray) >= 6 Then
                AccountAveragePrice.cheque = CDec(extractArray(0))
                AccountAveragePrice.cashTRF = CDec(extractArray(1))
                AccountAveragePrice.balance = CDec(extractArray(2))
                AccountAveragePrice.FPL = CDec(extractArray(3))
                AccountAveragePrice.allowance = CDec(extractArray(4))
                AccountAveragePrice.DTFactor = CDec(extractArray(5))
                AccountAveragePrice.marginRequired = CDec(extractArray(6))
            Else
                AccountAveragePrice.cheque = 0
                AccountAveragePrice.cashTRF = 0
                AccountAveragePrice.balance = 0
                AccountAveragePrice.FPL = 0
                AccountAveragePrice.allowance = 0
                AccountAveragePrice.DTFactor = 0
                AccountAveragePrice.marginRequired = 0
            End If


        Catch ex As Exception

            writeErrorLog("modMainForm", "loadAveragePrice", ex, "Going to recreate instance", "", True)

            ' reconnect handles its own exceptions, so this catch block never raises a further
            ' one.
            reconnect()

        End Try

    End Sub

    ''' <summary>
    ''' A positive quantity is a buy and any other value, zero included, is treated as a sell. bid
    ''' and ask hold the total bought and sold quantities, while bought and sold hold their average
    ''' prices.
    ''' </summary>
    Sub adjustAccountPositions(ByVal contract As String, ByVal quantity As Integer, ByVal price As Double)
        Dim tempContractInfo As AccountAveragePrice
        Try
            Try
                ' A missing key makes Item throw, and the outer Catch then creates a new entry for
                ' the contract.
                tempContractInfo = AccountAveragePrice.allTradeCollection.Item(contract)
                Try
                    With tempContractInfo
                        If quantity > 0 Then 'Buy
                            ' Weighted average of the old and new buy prices. For example, bid 2
                            ' at 100 plus a buy of 3 at 110 gives (200 + 330) / 5 = 106, and bid
                            ' becomes 5.
                            .bought = (.bought * .bid + price * (Math.Abs(quantity))) / (.bid + Math.Abs(quantity))
                            .bid += Math.Abs(quantity)
                        Else
                            .sold = (.sold * .ask + price * (Math.Abs(quantity))) / (.ask + Math.Abs(quantity))
                            .ask += Math.Abs(quantity)
                        End If
                        .net += quantity
                    End With
                Catch
                End Try
            Catch
                tempContractInfo = New AccountAveragePrice
                With tempContractInfo
                    .contract = contract
                    If quantity > 0 Then 'Buy
                        .bid = Math.Abs(quantity)
                        .bought = price
                    Else
                        .ask = Math.Abs(quantity)
                        .sold = price
                    End If
                    .net = quantity
                    ' A new entry starts with the fill price as its net price.
                    ' calculateAccountPositions recomputes it later.
                    .netPrice = price
                End With
                AccountAveragePrice.allTradeCollection.Add(tempContractInfo, contract)
            End Try
            'daytrade contract information
            Try
                ' Repeats the same update on the day-trade collection, so one fill always reaches
                ' both collections.
                tempContractInfo = AccountAveragePrice.dayTradeCollection.Item(contract)
                Try
                    With tempContractInfo
                        If quantity > 0 Then 'Buy
                            .bought = (.bought * .bid + price * (Math.Abs(quantity))) / (.bid + Math.Abs(quantity))
                            .bid += Math.Abs(quantity)
                        Else
                            .sold = (.sold * .ask + price * (Math.Abs(quantity))) / (.ask + Math.Abs(quantity))
                            .ask += Math.Abs(quantity)
                        End If
                        .net += quantity
                    End With
                Catch
                End Try
            Catch
                tempContractInfo = New AccountAveragePrice
                With tempContractInfo
                    .contract = contract
                    If quantity > 0 Then 'Buy
                        .bid = Math.Abs(quantity)
                        .bought = price
                    Else
                        .ask = Math.Abs(quantity)
                        .sold = price
                    End If
                    .net = quantity
                    .netPrice = price
                End With
                AccountAveragePrice.dayTradeCollection.Add(tempContractInfo, contract)
            End Try
        Catch ex As Exception
            writeErrorLog("modMainForm", "calculateAccountPositions", ex, "", "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes netPrice and PL for every all-trade entry and rebuilds AccountAveragePrice.FPL
    ''' from zero as the sum of rounded P/L times each contract's multiplier.
    ''' </summary>
    Sub calculateAccountPositions()
        Dim tempContractInfo As AccountAveragePrice
        Dim ctr As Integer
        Dim fpCurrency As Integer
        Dim marketdataContractInfo As ContractInformation
        Dim modifyRecord As AccountAveragePrice
        Try
            ' FPL is reset first, so an exception partway through the loop leaves it holding only
            ' the contracts summed so far.
            AccountAveragePrice.FPL = 0
            For ctr = 1 To AccountAveragePrice.allTradeCollection.Count
                tempContractInfo = AccountAveragePrice.allTradeCollection.Item(ctr)
                With tempContractInfo
                    If .net <> 0 Then
                        ' Average cost of the open quantity. For example, bought 5 at 106 and sold
                        ' 2 at 110 gives (530 - 220) / 3 ≈ 103.33 on a net of 3.
                        .netPrice = (.bid * .bought - .ask * .sold) / .net
                        marketdataContractInfo = ContractInformation.getActiveContract(.contract)
                        If Not IsNothing(marketdataContractInfo) Then
                            ' Without an active contract or a positive last price, PL keeps its
                            ' previous value (from loadAveragePrice or an earlier pass).
                            If marketdataContractInfo.contractLast > 0 Then 'Amendment (700015)
                                .PL = (marketdataContractInfo.contractLast - .netPrice) * .net
                            End If
                        End If
                    Else
                        .netPrice = 0
                        ' With a flat position the P/L is realized: the sold quantity times the
                        ' gap between the average sold and bought prices.
                        .PL = tempContractInfo.ask * (tempContractInfo.sold - tempContractInfo.bought)
                    End If
                    Try
                        ' Writes the new figures back through the contract key. A failed lookup is
                        ' ignored.
                        modifyRecord = AccountAveragePrice.allTradeCollection.Item(tempContractInfo.contract)
                        modifyRecord.PL = .PL
                        modifyRecord.netPrice = .netPrice
                    Catch
                    End Try
                    ' HSI and HHI use a multiplier of 50, and MHI and MCH use 10. Every other
                    ' contract looks up its first three characters in
                    ' contractMultiplierCollection.
                    If .contract.StartsWith("HSI") OrElse .contract.StartsWith("MHI") OrElse .contract.StartsWith("HHI") OrElse .contract.StartsWith("MCH") Then 'Amendment 2 (700005)
                        If .contract.StartsWith("MHI") Or .contract.StartsWith("MCH") Then
                            fpCurrency = 10
                        Else
                            fpCurrency = 50
                        End If
                    Else
                        Try
                            fpCurrency = contractMultiplierCollection.Item(.contract.Substring(0, 3))
                        Catch
                            ' An unknown prefix, or a contract shorter than three characters, gets
                            ' a multiplier of 0, so it adds nothing to FPL.
                            fpCurrency = 0
                        End Try
                    End If
                    ' Math.Round on a Double rounds halves to even. For example, a PL of 12.5
                    ' becomes 12, and times 50 adds 600.
                    AccountAveragePrice.FPL += Math.Round(.PL) * fpCurrency
                End With
            Next
        Catch ex As Exception
            writeErrorLog("modMainForm", "calculateAccountPositions", ex, "", "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds AccountPositionsFF.futuresCollection from the FF open-position reply. Nothing is
    ''' done unless the current FF account resolves to a record with a non-empty FF account code.
    ''' </summary>
    Public Sub getPositionsFF()
        Dim accountDetails As AccountInformation
        Dim tempAccountPositions As AccountPositionsFF
        Dim holdPositions As Object
        Dim extractContract() As String
        Dim ctr As Integer
        Dim eConnector As RM_FF.RMService

        Try
            If AccountInformation.currentAccountStringFF <> "" Then
                accountDetails = AccountInformation.getAccount(2, AccountInformation.currentAccountStringFF)
                If Not IsNothing(accountDetails) Then
                    If accountDetails.accountCodeFF <> "" Then

                        ' Both collections are replaced before the call, so a failed call leaves
                        ' them empty. optionCollection is not filled here.
                        AccountPositionsFF.futuresCollection = New Collection
                        AccountPositionsFF.optionCollection = New Collection
                        eConnector = modConnector_FF.getInstance()
                        holdPositions = eConnector.FFGetOpenPosition(accountDetails.accountCodeFF, 1) 'Second param; 1 means only want open position
                        If holdPositions <> "" Then
                            extractContract = Split(holdPositions, modConnector_FF.delimiter)
                            ' The reply holds 11 fields per position. If the count is not a
                            ' multiple of 11, the last record reads past the array, which throws.
                            ' The error is logged, and positions added before it remain.
                            For ctr = 0 To extractContract.Length() - 1 Step 11
                                tempAccountPositions = New AccountPositionsFF
                                With tempAccountPositions
                                    .market = extractContract(ctr)

                                    .month = CShort(extractContract(ctr + 3))
                                    ' The contract code is the symbol field, plus the month code
                                    ' for the 1-based month, plus the last digit of the year
                                    ' field. For example, symbol ABC with a year ending in 5 gives
                                    ' ABC, the month code, then 5.
                                    .contract = extractContract(ctr + 1) & ContractInformation.getFuturesMonthCodeFromIndex(.month - 1) & extractContract(ctr + 2).Substring(extractContract(ctr + 2).Length - 1, 1)
                                    If .market = "SIMEX" Then 'Amendment (700024) SIMEX 
                                        ' For SIMEX a "0" goes before the final year digit, so the
                                        ' example becomes ABC, the month code, then 05.
                                        .contract = .contract.Substring(0, .contract.Length - 1) & "0" & .contract.Substring(.contract.Length - 1)
                                    End If
                                    .optionType = 0
                                    .execPrice = 0
                                    .year = CShort(extractContract(ctr + 2))
                                    .buyQuantity = CInt(extractContract(ctr + 4))
                                    .sellQuantity = CInt(extractContract(ctr + 5))
                                    ' Quantities and prices from field 6 onward fall back to 0
                                    ' when not numeric. Fields 2 to 5 are converted directly and
                                    ' throw on bad input.
                                    If IsNumeric(extractContract(ctr + 6)) Then
                                        .netQuantity = CDbl(extractContract(ctr + 6))
                                    Else
                                        .netQuantity = 0
                                    End If
                                    If IsNumeric(extractContract(ctr + 7)) Then
                                        .buyPrice = CDbl(extractContract(ctr + 7))
                                    Else
                                        .buyPrice = 0
                                    End If
                                    If IsNumeric(extractContract(ctr + 8)) Then
                                        .sellPrice = CDbl(extractContract(ctr + 8))
                                    Else
                                        .sellPrice = 0
                                    End If
                                    If IsNumeric(extractContract(ctr + 9)) Then
                                        .netPrice = CDbl(extractContract(ctr + 9))
                                    Else
                                        .netPrice = 0
                                    End If
                                    If IsNumeric(extractContract(ctr + 10)) Then
                                        .profitLoss = CDbl(extractContract(ctr + 10))
                                    Else
                                        .profitLoss = 0
                                    End If

                                End With
                                ' Added without a key, so repeated contracts are all kept.
                                AccountPositionsFF.futuresCollection.Add(tempAccountPositions)
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As Exception


            writeErrorLog("modMainForm", "getPostisionsFF", ex, "", "", True)

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds AccountEquityFF.equityCollection from the FF equity reply, one entry per currency,
    ''' under the same account checks as getPositionsFF.
    ''' </summary>
    Public Sub getEquityFF()
        Dim accountDetails As AccountInformation
        Dim tempAccountPositions As AccountEquityFF
        Dim holdPositions As Object
        Dim extractContract() As String
        Dim ctr As Integer
        Dim eConnector As RM_FF.RMService

        Try
            If AccountInformation.currentAccountStringFF <> "" Then
                accountDetails = AccountInformation.getAccount(2, AccountInformation.currentAccountStringFF)
                If Not IsNothing(accountDetails) Then
                    If accountDetails.accountCodeFF <> "" Then
                        AccountEquityFF.equityCollection = New Collection
                        eConnector = modConnector_FF.getInstance()

                        holdPositions = eConnector.FFGetEquity(accountDetails.accountCodeFF)
                        If holdPositions <> "" Then
                            extractContract = Split(holdPositions, modConnector_FF.delimiter)
                            ' Each equity record has 8 fields: account, currency, balance carried
                            ' forward, unrealized P/L, equity, initial margin, maintenance margin
                            ' and one further margin figure.
                            For ctr = 0 To extractContract.Length() - 1 Step 8
                                tempAccountPositions = New AccountEquityFF
                                With tempAccountPositions
                                    .account = extractContract(ctr)
                                    .currency = extractContract(ctr + 1)
                                    .balanceCF = CDbl(extractContract(ctr + 2))
                                    .unrealizedPL = CDbl(extractContract(ctr + 3))
                                    .equity = CDbl(extractContract(ctr + 4))
                                    .initialMargin = CDbl(extractContract(ctr + 5))
                                    .mainMargin = CDbl(extractContract(ctr + 6))
                                    .marginExpress = CDbl(extractContract(ctr + 7))
                                End With
                                ' Entries are keyed by currency, so a repeated currency throws.
                                ' The outer handler logs it, and only the entries before it are
                                ' kept.
                                AccountEquityFF.equityCollection.Add(tempAccountPositions, tempAccountPositions.currency)
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            writeErrorLog("modMainForm", "getEquityFF", ex, "", "", True)

        End Try
    End Sub
    ''' <summary>
    ''' Re-creates the LF connector from WebService_LF_Address and logs in again with the stored
    ''' credentials. A successful reconnect is still written through writeErrorLog, so it appears in
    ''' the error log.
    ''' </summary>
    Public Sub reconnect()
        Dim eMarketDataAddress As RM_FATS.RMService
        Try
            modConnector_LF.initConnector(WebService_LF_Address)
            eMarketDataAddress = modConnector_LF.getInstance()

            eMarketDataAddress.CheckLogin(loginAccount, password, computerName)


            writeErrorLog("modMainForm", "reconnect", Nothing, "Client reconnect", "", True)

        Catch ex As Exception


            ' Failures are only logged. The caller carries on, and the next service call may fail
            ' again.
            writeErrorLog("modMainForm", "reconnect", ex, "Going to recreate instance", "", True)

        End Try
    End Sub
    ''' <summary>
    ''' Same reconnect sequence for the FF service. The difference is that a failure here also tells
    ''' the user to restart the program.
    ''' </summary>
    Public Sub reconnectFF()
        Dim eMarketDataAddress As RM_FF.RMService
        Try
            modConnector_FF.initConnector(WebService_FF_Address)
            eMarketDataAddress = modConnector_FF.getInstance()

            eMarketDataAddress.CheckLogin(loginAccount, password, computerName)


            writeErrorLog("modMainForm", "reconnectFF", Nothing, "Client reconnect", "", True)

        Catch ex As Exception


            writeErrorLog("modMainForm", "reconnectFF", ex, "Going to recreate instance", "", True)

            MessageBox.Show("Error in connecting to webservice [FF], please restart program and try again!", title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub
End Module
