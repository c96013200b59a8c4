' Keeps OCO groups in step with order events, and submits, withdraws and reloads orders through
' the FF and local RM services. updateOCOReferenceNo links a pending group (status "P") to a new
' main order number in OCOOrderNoMapping. activateOCO, triggerOCO and reduceOCOQuantity then find
' the group by that number. triggerOCO places the two legs and passes the done quantity to
' reduceOCOQuantity, which drops the group from the mapping once it is filled;
' reduceStopLimitOCOQuantity does the same for linked stop-limits. _recoverAllOrderFF clears and
' rebuilds the "F" order collections, and both submit paths record the order with
' Order.setDuplicateOrder after calling the service.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Globalization
Partial Module modMainForm

    'Public Functions
    '<summary>
    'This function will update an OCO reference no. when it detects that a user has
    'manually modified a linked order
    '</summary>
    '<remarks></remarks>
    Public Function updateOCOReferenceNo(ByVal futuresType As String, ByVal newOrderNo As Long, ByVal price As Double, ByVal buysell As Short, ByVal quantity As Long, ByVal account As String) As Boolean

        Try
            ' Stays False unless a group is linked, so a new order that matches no OCO leaves
            ' every group untouched.
            updateOCOReferenceNo = False

            Dim i As Integer
            ' Only the first matching group is linked, because the loop exits on a match. A second
            ' identical pending group waits for another order with the same details.
            For i = 1 To OCOCollection.Count
                Dim validatedOCO As OCO = DirectCast(OCOCollection.Item(i), OCO)
                With validatedOCO
                    ' MORefNo = 0 means the group is not yet linked. Prices are doubles, so they
                    ' are compared within 0.01: a main price of 100.005 matches an order price of
                    ' 100.0.
                    If .MORefNo = 0 AndAlso
                        Math.Abs(.MOPrice - price) < 0.01 AndAlso
                        .MOSide = buysell AndAlso
                        .MOOrderQty = quantity AndAlso
                        .accountCode = account AndAlso
                        .status = "P" Then
                        ' Once MORefNo is set, the group can no longer match here, so one group
                        ' never gets two main orders.
                        .MORefNo = newOrderNo
                        ' The key is the order number as a string. activateOCO, triggerOCO and
                        ' reduceOCOQuantity all look up the group with the same CStr(orderNo) key.
                        OCOOrderNoMapping.Add(CStr(newOrderNo), validatedOCO)
                        updateOCOReferenceNo = True
                        Exit For
                    End If
                End With
            Next

        Catch ex As Exception
            updateOCOReferenceNo = False
            writeErrorLog("frmMain", "fgFuncKey_OCORefresh", ex, "", "", False)
        End Try

    End Function

    '<summary>
    'This function will set the status of OCO=A (Active) when it has been submitted to Comtrader
    '</summary>
    '<remarks></remarks>
    Public Sub activateOCO(ByVal futuresType As String, ByVal orderNo As Long)

        Try
            ' Only groups already linked by updateOCOReferenceNo can be found under this order
            ' number.
            Dim validatedOCO As OCO = DirectCast(OCOOrderNoMapping.Item(CStr(orderNo)), OCO)
            If Not IsNothing(validatedOCO) Then
                ' The group moves from pending "P" to active "A". Any lookup error is caught and
                ' logged, and no status changes.
                validatedOCO.status = "A"
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "activateOCO", ex, "", "", False)
        End Try
    End Sub

    '<summary>
    'When the main order of an OCO is done, this places its two legs for the done quantity, priced
    'from the done price by the OCO adjustments: a limit order on the OCO side, and a stop-limit
    'order whose OCOPrice/OCOQuantity let updateStopLimitOCOReferenceNo link it to that limit order
    '</summary>
    '<remarks></remarks>
    Public Sub triggerOCO(ByVal futuresType As String, ByVal referenceNo As Long, ByVal price As Double, ByVal buysell As Short, ByVal executedPrice As Double, ByVal quantity As Long, ByVal account As String)

        Try
            ' The group must have been linked by updateOCOReferenceNo. The account must also
            ' match, so an event for another account with the same reference number places no
            ' legs.
            Dim validatedOCO As OCO = DirectCast(OCOOrderNoMapping.Item(CStr(referenceNo)), OCO)
            If IsNothing(validatedOCO) OrElse validatedOCO.accountCode <> account Then Exit Sub
            With validatedOCO
                ' A SELL OCO puts its limit above the done price and its stop below it; a BUY OCO
                ' the other way round.
                Dim sign As Integer = If(.OCOSide = 1, -1, 1)
                Dim limitOrder As New Order
                limitOrder.futuresType = futuresType
                limitOrder.accountNo = account
                limitOrder.contractCode = .contract
                limitOrder.buy = .OCOSide
                ' Worked example with OCOSide 0 (sign 1), done price 100, OCOLimitPrice 5,
                ' OCOStopPrice 3, OCOStopLimitPrice 1. The limit leg is priced 105, the stop
                ' condition 97 and the stop order 96. With OCOSide 1 the offsets flip, giving 95,
                ' 103 and 104.
                limitOrder.price = executedPrice + sign * .OCOLimitPrice
                limitOrder.orderQuantity = quantity
                limitOrder.orderType = 2

                Dim stopOrder As New StopLimitOrder
                stopOrder.futuresType = futuresType
                stopOrder.account = account
                stopOrder.conditionContract = .contract
                stopOrder.conditionPriceType = 2
                stopOrder.conditionCompare = .OCOSide
                stopOrder.conditionLimitPrice = executedPrice - sign * .OCOStopPrice
                stopOrder.orderContract = .contract
                ' The stop order price is offset from the condition price, not from the done
                ' price, so the stop-limit adjustment adds to the stop adjustment.
                stopOrder.orderPrice = stopOrder.conditionLimitPrice - sign * .OCOStopLimitPrice
                stopOrder.orderQuantity = quantity
                stopOrder.orderBuySell = .OCOSide
                stopOrder.stopLimitStoredInClient = True
                stopOrder.OCOPrice = limitOrder.price
                ' This quantity is what reduceStopLimitOCOQuantity later counts down. The
                ' stop-limit is dropped when it reaches zero.
                stopOrder.OCOQuantity = quantity
                stopOrder.OCOInputBy = loginAccount
                Try
                    ' A failed add to the uniqueness collection, such as a duplicate psuedoHash,
                    ' is swallowed. The stop order is still stored in the main collection below.
                    stopLimitOrdersCheckUniqueCollection.Add(stopOrder, stopOrder.psuedoHash)
                Catch e As Exception
                End Try
                ' Stored under generateKey. reduceStopLimitOCOQuantity removes it with the same
                ' key, so generateKey must give the same value both times.
                stopLimitOrdersCollection.Add(stopOrder, stopOrder.generateKey)
                ' The stop-limit is stored and saved before the limit order is sent. If sending
                ' throws, it stays stored, but the catch skips reduceOCOQuantity, so the done
                ' quantity is not counted.
                saveStopLimitOrders()
                addMonitorContract(.contract)

                modFrmMain.sendOrder(False, limitOrder, "NC")
            End With

            ' The done quantity counts towards the main order, as for withdrawals and rejects.
            reduceOCOQuantity(futuresType, referenceNo, quantity, account)
        Catch ex As Exception
            ' Any failure here, including a missing group, is only logged; no leg placed before
            ' the failure is undone.
            writeErrorLog("frmMain", "triggerOCO", ex, "", "", False)
        End Try
    End Sub


    '<summary>
    'This function will reduce the OCO quantity of an OCO order. In normal circumstances, when the
    'quantity reduces to 0. The OCO group will have to be deleted to avoid further confusion
    '</summary>
    '<remarks></remarks>
    Public Function reduceOCOQuantity(ByVal futuresType As String, ByVal referenceNo As Long, ByVal quantity As Long, ByVal account As String) As Boolean

        Try
            ' Both catches return False. A failed lookup hits the inner catch and is not logged;
            ' only other errors reach the outer log.
            reduceOCOQuantity = False
            Try
                Dim validatedOCO As OCO = DirectCast(OCOOrderNoMapping.Item(CStr(referenceNo)), OCO)
                If Not IsNothing(validatedOCO) Then
                    With validatedOCO
                        ' Account equality guards against a matching reference number from another
                        ' account.
                        If .accountCode = account Then
                            ' The done quantity adds to the filled count rather than taking from
                            ' the order quantity.
                            .MOFilledQty += quantity
                            reduceOCOQuantity = True
                            ' Example: MOOrderQty 10, then fills of 4 and 6. The total reaches 10
                            ' >= 10, so the group is marked "F" and unmapped. Any later event for
                            ' that reference number finds no group.
                            If validatedOCO.MOFilledQty >= validatedOCO.MOOrderQty Then
                                validatedOCO.status = "F"
                                OCOOrderNoMapping.Remove(CStr(referenceNo))
                            End If
                        End If
                    End With
                End If
            Catch ex As Exception
                reduceOCOQuantity = False
            End Try

        Catch ex As Exception
            writeErrorLog("frmMain", "reduceOCOQuantity", ex, "", "", False)
            reduceOCOQuantity = False
        End Try

    End Function

    '<summary>
    'This function will reduce the quantity of stop limit order linked as OCO
    '</summary>
    '<remarks></remarks>
    Public Function reduceStopLimitOCOQuantity(ByVal futuresType As String, ByVal referenceNo As Long, ByVal quantity As Long, ByVal account As String) As Boolean

        Try
            reduceStopLimitOCOQuantity = False
            Try
                Dim validatedSP As StopLimitOrder
                ' Linked stop-limits are looked up by reference number in their own mapping, apart
                ' from OCOOrderNoMapping.
                validatedSP = DirectCast(stopLimitOCORefNoMapping.Item(CStr(referenceNo)), StopLimitOrder)
                If Not IsNothing(validatedSP) Then
                    'make sure that the account is the same (for supervisor)
                    If validatedSP.account = account Then
                        ' Example: OCOQuantity 5 reduced by 3 leaves 2, and the order is kept. A
                        ' further reduction of 3 gives -1, which is at or below zero, so it is
                        ' removed.
                        validatedSP.OCOQuantity -= quantity
                        reduceStopLimitOCOQuantity = True
                        If validatedSP.OCOQuantity <= 0 Then
                            ' The order leaves all three collections: the reference mapping, the
                            ' uniqueness set (errors ignored) and the main collection keyed by
                            ' generateKey.
                            stopLimitOCORefNoMapping.Remove(CStr(referenceNo))
                            Try
                                stopLimitOrdersCheckUniqueCollection.Remove(validatedSP.psuedoHash)
                            Catch e As Exception

                            End Try
                            stopLimitOrdersCollection.Remove(validatedSP.generateKey)
                        End If
                    End If
                End If
            Catch ex As Exception
                reduceStopLimitOCOQuantity = False
            End Try

        Catch ex As Exception
            writeErrorLog("frmMain", "reduceStopLimitOCOQuantity", ex, "", "", False)
            reduceStopLimitOCOQuantity = False
        End Try

    End Function

    ''' <summary>
    ''' Returns False if any step throws. By then the FF collections may already be cleared or only
    ''' partly rebuilt.
    ''' </summary>
    Private Function _recoverAllOrderFF() As Boolean

        Try
            Dim i As Integer
            'remove all other remaining order from the list first.
            For i = 1 To Order.pendingCollectionFF.Count
                Order.removeOrderFromCollections("F", 1, 1)
            Next
            For i = 1 To Order.outstandingCollectionFF.Count
                Order.removeOrderFromCollections("F", 1, 2)
            Next
            For i = 1 To Order.doneCollectionFF.Count
                Order.removeOrderFromCollections("F", 1, 4)
            Next

            'For List all orders of 1 account
            Dim reply As String
            Dim account As AccountInformation
            Dim j As Integer
            Dim ff_rm_service As FATS.RM_FF.RMService
            ff_rm_service = modConnector_FF.getInstance()

            ' Only accounts with status "A", haveOrderFF set and a non-empty FF code are queried;
            ' orders of other accounts are not reloaded.
            For j = 1 To AccountInformation.accountsCollection.Count
                account = DirectCast(AccountInformation.accountsCollection.Item(j), AccountInformation)
                If account.status = "A" AndAlso account.haveOrderFF AndAlso account.accountCodeFF <> "" Then
                    reply = ff_rm_service.FFAllOrder(account.accountCodeFF)

                    ' An empty or null reply gives no entries, so the account adds nothing.
                    ' Otherwise fields are separated by "~:~".
                    Dim entries() As String = If(String.IsNullOrEmpty(reply), New String() {}, Split(reply, "~:~"))
                    Dim count As Integer
                    ' Each order takes 22 fields. A 44-field reply gives records at 0 and 22. A
                    ' trailing partial record reads past the array, which throws and makes the
                    ' whole recovery return False.
                    For count = 0 To entries.Length - 1 Step 22
                        Dim tempOrder As New Order
                        'word 1 = order no
                        'word 2 = reference no
                        'word 3 = account no
                        'word 4 = contract name
                        'word 5 = trade code
                        'word 6 = contract month
                        'word 7 = contract year
                        'word 8 = contract code
                        'word 9 = status
                        'word 10 = buy flag
                        'word 11 = input quantity
                        'word 12 = partial quantity
                        'word 13 = price
                        'word 14 = executed price
                        'word 15 = order type
                        'word 16 = executedtime
                        'word 17 = withdraw request time
                        'word 18 = order time
                        'word 19 = cancellation reason
                        'word 20 = input by
                        'word 21 = withdrawn by
                        'word 22 = AE code

                        With tempOrder
                            .orderNo = entries(count)
                            .referenceNo = entries(count + 1)
                            ' With Option Strict Off, the text fields convert implicitly. A
                            ' reference number of 0 becomes the order number, so such orders pass
                            ' the orderNo = referenceNo tests below.
                            If .referenceNo = 0 Then
                                .referenceNo = .orderNo
                            End If
                            .accountNo = entries(count + 2)
                            .contractName = entries(count + 3)
                            .contractTradeCode = entries(count + 4)
                            .contractMonth = entries(count + 5)
                            .contractYear = entries(count + 6)
                            .contractCode = UCase$(entries(count + 7))
                            .status = entries(count + 8)
                            .buy = entries(count + 9)
                            ' Non-numeric quantities and prices fall back to 0. CInt rounds a
                            ' fractional quantity.
                            If IsNumeric(entries(count + 10)) Then
                                .orderQuantity = CInt(entries(count + 10))
                            Else
                                .orderQuantity = 0
                            End If
                            If IsNumeric(entries(count + 11)) Then
                                .partialQuantity = CInt(entries(count + 11))
                            Else
                                .partialQuantity = 0
                            End If
                            If IsNumeric(entries(count + 12)) Then
                                .price = entries(count + 12)
                            Else
                                .price = 0.0#
                            End If
                            If IsNumeric(entries(count + 13)) Then
                                .executedPrice = entries(count + 13)
                            Else
                                .executedPrice = 0.0#
                            End If
                            If IsNumeric(entries(count + 14)) Then
                                .orderType = CInt(entries(count + 14))
                            Else
                                ' A missing or non-numeric order type defaults to 2.
                                .orderType = 2
                            End If
                            Dim tempDate As Date
                            Try
                                If entries(count + 15).Trim.Length > 0 Then
                                    ' The server text has a double space before the hour, and
                                    ' AllowInnerWhite tolerates extra spaces. A time such as
                                    ' 9:30PM is reformatted as 09:30:00 PM.
                                    tempDate = Date.ParseExact(entries(count + 15), "MMM d yyyy  h\:mmtt", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowInnerWhite)
                                    .executedTime = tempDate.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                                Else
                                    ' Blank text, or text that fails to parse, is kept as it came
                                    ' rather than left empty.
                                    .executedTime = entries(count + 15)
                                End If
                            Catch ex As Exception
                                .executedTime = entries(count + 15)
                            End Try

                            Try
                                If entries(count + 16).Trim.Length > 0 Then
                                    tempDate = Date.ParseExact(entries(count + 16), "MMM d yyyy  h\:mmtt", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowInnerWhite)
                                    .withdrawnRequestTime = tempDate.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                                Else
                                    .withdrawnRequestTime = entries(count + 16)
                                End If
                            Catch ex As Exception
                                .withdrawnRequestTime = entries(count + 16)
                            End Try

                            Try
                                If entries(count + 17).Trim.Length > 0 Then
                                    tempDate = Date.ParseExact(entries(count + 17), "MMM d yyyy  h\:mmtt", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowInnerWhite)
                                    .orderTime = tempDate.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                                Else
                                    .orderTime = entries(count + 17)
                                End If
                            Catch ex As Exception
                                .orderTime = entries(count + 17)
                            End Try

                            .message = entries(count + 18).Trim
                            .inputBy = entries(count + 19).Trim
                            .withdrawnBy = entries(count + 20).Trim
                            .AECode = entries(count + 21).Trim
                            .futuresType = "F"
                            ' The status picks the collection. Unlisted statuses are not added at
                            ' all.
                            Dim tempOrderStatus As String = tempOrder.status
                            Select Case tempOrderStatus
                                Case "PE" 'pending
                                    ' For a supervisor, pending orders go to collection 3 instead
                                    ' of the pending collection 1.
                                    If isSupervisor Then
                                        Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 3)
                                    Else
                                        Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 1)
                                    End If
                                Case "OP" 'Partial
                                    Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 1)
                                Case "OR" 'Remaining
                                    Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 2)
                                Case "PD" 'Done
                                    Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 2)
                                Case "DN" 'done
                                    ' A done order with a nonzero partial quantity is skipped.
                                    If tempOrder.partialQuantity = 0 Then
                                        Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 4)
                                    End If
                                Case "PW" 'Pending Withdraw
                                    ' Withdrawal statuses are added only when the order number
                                    ' equals its reference number, which after the defaulting
                                    ' above includes orders sent with reference 0.
                                    If tempOrder.orderNo = tempOrder.referenceNo Then
                                        Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 2)
                                    End If
                                Case "WP" 'Withdrawn with Partial
                                    If tempOrder.orderNo = tempOrder.referenceNo Then
                                        Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 4)
                                    End If
                                Case "WD" 'Withdraw Done
                                    If tempOrder.orderNo = tempOrder.referenceNo Then
                                        Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 4)
                                    End If
                                Case "RJ" 'Rejected
                                    Order.addOrderToCollections("F", tempOrder, CStr(tempOrder.orderNo), 4)
                            End Select
                        End With
                    Next
                End If
            Next
            Return True

        Catch e As Exception
            writeErrorLog("modMainForm", "_recoverAllOrderFF", e, "", "", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the FF service's result for the withdrawal, made under loginAccountFF rather than
    ''' the order's account, or -1 if the call throws.
    ''' </summary>
    Public Function withdrawOrderFF(ByVal orderNo As Integer) As Integer
        Try
            Dim ff_rm_service As FATS.RM_FF.RMService
            ff_rm_service = modConnector_FF.getInstance()
            Return ff_rm_service.FFWithdrawOrder(loginAccountFF, orderNo)
        Catch e As Exception
            writeErrorLog("modMainForm", "withdrawOrderFF", e, orderNo, "", True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Returns the FF service's result, or -1 if any step throws.
    ''' </summary>
    Public Function submitOrderFF(ByVal accountCode As String, ByVal raw_contract_code As String, ByVal order_type As Integer, ByVal buysellFlag As Integer, ByVal orderprice As Double, ByVal stopprice As Double, ByVal quantity As Long, ByVal aecode As String) As Integer

        Try

            Dim ff_rm_service As FATS.RM_FF.RMService
            ff_rm_service = modConnector_FF.getInstance()

            Dim year_code As String
            ' The year is taken from the last character of the contract code. An empty code makes
            ' Substring throw, so -1 is returned.
            year_code = raw_contract_code.Substring(raw_contract_code.Length - 1)

            Dim contract_year As String
            contract_year = ContractInformation.getYearFromCode(year_code)

            submitOrderFF = ff_rm_service.FFInputOrder(accountCode, raw_contract_code, contract_year, order_type, buysellFlag, orderprice, stopprice, quantity, 3, aecode, 1, loginAccountFF)


            ' The duplicate check is recorded with order number 0, whatever the service returned,
            ' and only if the call did not throw.
            Order.setDuplicateOrder(UCase$(accountCode), raw_contract_code, buysellFlag, CType(orderprice, Decimal), quantity, 0)
        Catch e As Exception
            writeErrorLog("modMainForm", "submitOrderFF", e, raw_contract_code, buysellFlag, True)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the service gives a positive order number. An exception is logged and
    ''' leaves the default False.
    ''' </summary>
    Public Function submitOrder(ByVal reinput As Boolean,
                                ByRef accountCode As String,
                                ByRef contract As String,
                                ByVal buy As Integer,
                                ByVal price As Decimal,
                                ByVal quantity As Long,
                                ByRef AECode As String,
                                ByVal dealer As Integer,
                                ByRef inputBy As String,
                                ByRef password As String,
                                ByVal orderType As Integer,
                                ByRef inputSource As String) As Boolean

        Try
            Dim contractMonthHSI As String

            Dim tempCallPut As String

            Dim buySell As Integer

            Dim contractCode As String
            Dim contractYearHSI As String

            Dim orderNo As Long
            Dim returnValue As Boolean


            ' The last character is the year code, and the second-to-last is the month code used
            ' below.
            contractYearHSI = ContractInformation.getYearFromCode(Right$(contract, 1))
            ' The first three characters are dropped and Val reads the leading number of the rest.
            ' For ABC12345K4 that is 12345, which is nonzero, so it is an option with month code
            ' K. A rest starting with a letter gives 0 and is treated as a future.
            If Val(Right(contract, Len(contract) - 3)) = 0 Then
                contractMonthHSI = (ContractInformation.getFuturesMonthIndexFromCode(Mid(contract, Len(contract) - 1, 1)) + 1)
                tempCallPut = "F"
            Else
                contractMonthHSI = (ContractInformation.getOptionMonthIndexFromCode(Mid(contract, Len(contract) - 1, 1)) + 1)
                ' Option month indexes above 12 mean puts: index 14 gives 15, which becomes put
                ' month 3.
                If CDbl(contractMonthHSI) <= 12 Then
                    tempCallPut = "C"
                Else
                    tempCallPut = "P"
                    contractMonthHSI = CDbl(contractMonthHSI) - 12
                End If
            End If
            ' contractCode combines the fixed exchange prefix with F, C or P.
            contractCode = "HKFE" & "_" & tempCallPut

            If (tempCallPut = "C") Then
                If buy = 1 Then
                    buySell = 1
                Else
                    buySell = 0
                End If
            ElseIf (tempCallPut = "P") Then
                ' For puts, the side flag is inverted: buy = 1 gives buySell 0. Calls and futures
                ' keep 1 for buy and 0 otherwise.
                If buy = 1 Then
                    buySell = 0
                Else
                    buySell = 1
                End If
            Else
                If buy = 1 Then
                    buySell = 1
                Else
                    buySell = 0
                End If
            End If

            Dim localRMService As FATS.RM_FATS.RMService
            localRMService = modConnector_LF.getInstance()

            ' reinput picks ReInputOrder; both calls take the same arguments and a fresh key from
            ' createUniqueKey.
            If reinput Then
                orderNo = localRMService.ReInputOrder(UCase$(accountCode), contract, contractMonthHSI, contractYearHSI, contractCode, buy, price, quantity, AECode, dealer, inputBy, buySell, password, orderType, createUniqueKey(), inputSource)
            Else
                orderNo = localRMService.InputOrder(UCase$(accountCode), contract, contractMonthHSI, contractYearHSI, contractCode, buy, price, quantity, AECode, dealer, inputBy, buySell, password, orderType, createUniqueKey(), inputSource)
            End If

            If (orderNo > 0) Then
                returnValue = True
            Else
                returnValue = False
            End If
            ' The duplicate check is recorded even for a failed submission, with the returned
            ' order number.
            Order.setDuplicateOrder(UCase$(accountCode), contract, buy, price, quantity, orderNo)
            submitOrder = returnValue

        Catch e As Exception
            writeErrorLog("modMainForm", "submitOrder", e, accountCode, contract & " " & price & " " & quantity & " " & dealer & " " & buy, True)
        End Try

    End Function

    ''' <summary>
    ''' Each call bumps the shared counter, so keys from one session differ. The key joins up to 10
    ''' characters of loginAccount with up to 10 characters of the counter's text.
    ''' </summary>
    Private Function createUniqueKey() As String

        uniqueKeyLargestOrderNumber += 1
        Return Left$(loginAccount, 10) & Left$(uniqueKeyLargestOrderNumber, 10)

    End Function

End Module
