' Holds one futures order and keeps process-wide lists of orders grouped by state, with separate
' lists for local ("L") and foreign ("F") futures. createOrder turns one pipe-delimited text
' record into an Order, using a different field layout for each futures type, and toString writes
' an order back out as a pipe-delimited line. The shared collections must be created with
' initCollection before any add, get, count, remove or existence call; each collection has its own
' lock object, taken with a timed Monitor.TryEnter by the accessors and with SyncLock by
' createDuplicatedOrderMessage. A second piece of shared state, a snapshot of the last entered
' order plus a cancelled flag, is written by setDuplicateOrder and setJustEnteredOrderAsCancel and
' read by checkDuplicateOrder and createDuplicatedOrderMessage to detect and describe a repeated
' entry.
Imports System.Globalization
Imports System.Threading

''' <summary>
''' Each instance is one order record; the declared defaults (direction 1, quantity 1, order type
''' limit) are what a foreign record keeps when createOrder's numeric checks reject a field.
''' </summary>
Public Class Order
    Public accountNo As String = ""
    Public AECode As String = ""
    ''' <summary>
    ''' Direction code copied from the record; createDuplicatedOrderMessage treats 1 as one
    ''' direction and every other value as the other.
    ''' </summary>
    Public buy As Long = 1
    Public executedPrice As Double = 0
    ''' <summary>
    ''' createOrder stores the time as "hh:mm:ss tt" when the raw field parses and otherwise keeps
    ''' the raw text, so the format of this and the other time fields is not guaranteed.
    ''' </summary>
    Public executedTime As String = ""
    Public inputBy As String = ""
    ''' <summary>
    ''' The Long collection overloads turn this number into the String key with CStr, so order 57 is
    ''' looked up under "57".
    ''' </summary>
    Public orderNo As Long = 1
    Public orderTime As String = ""
    Public orderQuantity As Long = 1
    'changed for order from dealing only, 20120315
    Public orderType As Long = 2
    ''' <summary>
    ''' Last field of the local layout and of toString's output, but position 17 of the foreign
    ''' layout, which has more fields after it.
    ''' </summary>
    Public message As String = ""
    Public partialQuantity As Long = 0
    Public price As Double = 0
    Public contractCode As String = ""
    ''' <summary>
    ''' Set only by the foreign layout of createOrder; toString does not write this or the contract
    ''' name.
    ''' </summary>
    Public contractTradeCode As String
    Public contractName As String
    ''' <summary>
    ''' Filled only for foreign records, and only when the raw field is numeric; otherwise it stays
    ''' 0.
    ''' </summary>
    Public contractMonth As Integer
    Public contractYear As Integer
    ''' <summary>
    ''' For foreign records createOrder replaces a 0 with orderNo; createDuplicatedOrderMessage
    ''' finds a cancelled entry's done record by matching this field to the snapshot's orderNo.
    ''' </summary>
    Public referenceNo As Long = 0
    ''' <summary>
    ''' Local records build this from two raw fields joined together, while foreign records copy one
    ''' raw field unchanged.
    ''' </summary>
    Public status As String = ""
    Public withdrawnBy As String = ""
    ''' <summary>
    ''' Foreign only; reformatted like the other times when it parses, otherwise kept as raw text.
    ''' </summary>
    Public withdrawnRequestTime As String
    Public isOCO As Boolean = False
    Public OCOKey As String
    Public futuresType As String
    Public send As Boolean
    ''' <summary>
    ''' Set to the current local time when each instance is constructed, including those made by
    ''' createOrder and setDuplicateOrder; nothing in this class changes it afterwards.
    ''' </summary>
    Public placeTime As Date = Now()

    ''' <summary>
    ''' The five state values 1 to 5 select a list in every collection method, and isOrderExist
    ''' relies on them being consecutive by testing the range PENDING to AMEND.
    ''' </summary>
    Public Const PENDING = 1
    ''' <summary>
    ''' Each shared Collection stays Nothing until initCollection runs and is keyed by whatever
    ''' String the caller passes to addOrderToCollections.
    ''' </summary>
    Public Shared pendingCollection As Collection
    Public Const OUTSTANDING = 2
    Public Shared outstandingCollection As Collection
    Public Const NEEDAPPROVAL = 3
    Public Shared needApprovalCollection As Collection
    Public Const DONE = 4
    Public Shared doneCollection As Collection
    Public Const AMEND = 5
    Public Shared amendCollection As Collection

    ''' <summary>
    ''' Foreign-futures counterparts of the five lists above, chosen when futuresType equals
    ''' FUTURESTYPE_FOREIGN_FUTURES; any other futuresType value reaches neither set.
    ''' </summary>
    Public Shared pendingCollectionFF As Collection
    Public Shared outstandingCollectionFF As Collection
    Public Shared needApprovalCollectionFF As Collection
    Public Shared doneCollectionFF As Collection
    Public Shared amendCollectionFF As Collection

    ''' <summary>
    ''' One snapshot for the whole process, Nothing until the first setDuplicateOrder; each call
    ''' replaces it, so only the most recent entry is ever compared.
    ''' </summary>
    Protected Shared duplicateOrder As Order
    ''' <summary>
    ''' Reset to False by each setDuplicateOrder and set True by setJustEnteredOrderAsCancel; it
    ''' decides whether createDuplicatedOrderMessage searches the done list or the pending and
    ''' outstanding lists.
    ''' </summary>
    Protected Shared isLastEnteredOrderCancelled As Boolean

    ''' <summary>
    ''' Compared with = against the futuresType argument of every method here, so only these exact
    ''' strings select a branch.
    ''' </summary>
    Public Const FUTURESTYPE_LOCAL_FUTURES As String = "L"
    Public Const FUTURESTYPE_FOREIGN_FUTURES As String = "F"

    'changed for order from dealing only, 20120315
    'sync with t.dbo.tblOrderType
    Public Const OURLIMITORDER = 2
    ''' <summary>
    ''' OURLIMITORDER is also the fallback createOrder uses when the order-type field of either
    ''' layout is not numeric.
    ''' </summary>
    Public Const OURAUCTIONORDER = 3

    'Order status for foreign futures only
    Public Const FF_PE As String = "PE"
    Public Const FF_OP As String = "OP"
    Public Const FF_OR As String = "OR"
    Public Const FF_PD As String = "PD"
    Public Const FF_DN As String = "DN"
    Public Const FF_PW As String = "PW"
    Public Const FF_WP As String = "WP"
    Public Const FF_WD As String = "WD"
    Public Const FF_RJ As String = "RJ"

    'Order reason for rejection in foreign futures only
    Public Const MGMG As String = "MGMG"
    Public Const OPNO As String = "OPNO"
    Public Const PANO As String = "PANO"
    Public Const OPOG As String = "OPOG"
    Public Const OSOG As String = "OSOG"
    Public Const RJOG As String = "RJOG"
    Public Const PWOG As String = "PWOG"
    Public Const WDOG As String = "WDOG"
    Public Const PDOG As String = "PDOG"
    Public Const DNOG As String = "DNOG"

    ''' <summary>
    ''' Split in createOrder and the joins in toString both use this character, so any field value
    ''' containing it shifts every later field by one position.
    ''' </summary>
    Protected Const DELIMITER = "|"

    ''' <summary>
    ''' Milliseconds each accessor waits in Monitor.TryEnter; when the wait runs out the call does
    ''' nothing and reports no error, so an add or remove is skipped and a get or count returns
    ''' Nothing.
    ''' </summary>
    Private Shared _lockWaitTime As Integer = 5000

    ''' <summary>
    ''' One lock per collection; the same object guards a given list in add, get, count and remove,
    ''' so work on different state lists never waits on each other.
    ''' </summary>
    Private Shared _pendingLock As Object = New Object()
    Private Shared _outstandingLock As Object = New Object()
    Private Shared _NALock As Object = New Object()
    Private Shared _doneLock As Object = New Object()
    Private Shared _amendLock As Object = New Object()

    ''' <summary>
    ''' Foreign-futures locks, separate from the local ones, so operations on the two sets of lists
    ''' don't block each other.
    ''' </summary>
    Private Shared _pendingLockFF As Object = New Object()
    Private Shared _outstandingLockFF As Object = New Object()
    Private Shared _NALockFF As Object = New Object()
    Private Shared _doneLockFF As Object = New Object()
    Private Shared _amendLockFF As Object = New Object()

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Sub initCollection()
        pendingCollection = New Collection
        outstandingCollection = New Collection
        needApprovalCollection = New Collection
        doneCollection = New Collection
        amendCollection = New Collection

        pendingCollectionFF = New Collection
        outstandingCollectionFF = New Collection
        needApprovalCollectionFF = New Collection
        doneCollectionFF = New Collection
        amendCollectionFF = New Collection
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Function createOrder(ByRef rawString As String, ByVal futuresType As String) As Order
        ' Created first so any field the chosen layout leaves alone keeps its declared default.
        Dim retOrder = New Order()
        Dim arr() As String
        Dim marketChar As String
        Dim actionType As String

        arr = Split(rawString, DELIMITER)

        Dim dd As Date
        ' Local layout, 18 fields: 0 order number, 1 account, 2 contract, 3 order time, 4
        ' direction, 5 price, 6 quantity, 7 partial quantity, 8 executed time, 9 and 13 the two
        ' status parts, 10 AECode, 11 reference, 12 executed price, 14 input by, 15 withdrawn by,
        ' 16 order type, 17 message.
        If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
            With retOrder
                .orderNo = CLng(arr(0))
                .accountNo = UCase(arr(1))
                .contractCode = arr(2)
                ' A blank time is stored as is; a non-blank one is reformatted only if it matches
                ' the month/day/year hour:minute:second AM/PM pattern, and other text is kept raw
                ' by the Catch. For example hour 9, minute 7, second 3 in the morning becomes
                ' "09:07:03 AM", and the date part is dropped.
                If arr(3).Trim().Length() > 0 Then
                    Try
                        ' AllowInnerWhite lets the run of spaces between date and time vary, and
                        ' the invariant culture fixes the AM/PM designators regardless of the
                        ' machine's settings.
                        dd = DateTime.ParseExact(arr(3), "MM/d/yyyy  h\:m\:s tt", CultureInfo.InvariantCulture, DateTimeStyles.AllowInnerWhite)
                        .orderTime = dd.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                    Catch ex As Exception
                        .orderTime = arr(3)
                    End Try
                Else
                    .orderTime = arr(3)
                End If
                ' These conversions have no IsNumeric guard, so a non-numeric direction, price or
                ' quantity throws InvalidCastException out of createOrder instead of keeping the
                ' default.
                .buy = CInt(arr(4))
                .price = CDbl(arr(5))
                .orderQuantity = CInt(arr(6))
                .partialQuantity = CInt(arr(7))
                ' Same parse-or-keep-raw rule as the order time above.
                If arr(8).Trim().Length() > 0 Then
                    Try
                        dd = DateTime.ParseExact(arr(8), "MM/d/yyyy  h\:m\:s tt", CultureInfo.InvariantCulture, DateTimeStyles.AllowInnerWhite)
                        .executedTime = dd.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                    Catch ex As Exception
                        .executedTime = arr(8)
                    End Try
                Else
                    .executedTime = arr(8)
                End If
                marketChar = arr(9)
                .AECode = arr(10)
                ' CInt limits the reference to the Integer range even though referenceNo is a
                ' Long; a larger value throws OverflowException.
                .referenceNo = CInt(arr(11))
                .executedPrice = CDbl(arr(12))
                actionType = arr(13)
                .inputBy = arr(14)
                .withdrawnBy = arr(15)

                'avoid conversion error when the order type is not numeric
                If IsNumeric(arr(16)) Then
                    .orderType = CInt(arr(16))
                Else
                    ' A blank or text order type falls back to the limit-order value instead of
                    ' failing the whole record.
                    .orderType = Order.OURLIMITORDER
                End If

                .message = arr(17)
                ' For example marketChar "A" and actionType "B" give status "AB"; toString writes
                ' this joined value, not the two parts.
                .status = marketChar + actionType
                .futuresType = futuresType
            End With
        ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
            ' Foreign layout, 22 fields: 0 order number, 1 reference, 2 contract name, 3 trade
            ' code, 4 month, 5 year, 6 contract code, 7 status, 8 direction, 9 quantity, 10
            ' partial quantity, 11 price, 12 executed price, 13 order type, 14 executed time, 15
            ' withdrawal request time, 16 order time, 17 message, 18 account, 19 input by, 20
            ' withdrawn by, 21 AECode.
            With retOrder
                ' Order and reference numbers are the only numeric fields in this layout without
                ' an IsNumeric guard, so a non-numeric value in either throws out of createOrder.
                .orderNo = CLng(arr(0))
                .referenceNo = CLng(arr(1))
                ' A zero reference falls back to the order number, e.g. order 57 with reference 0
                ' ends with referenceNo 57.
                If .referenceNo = 0 Then
                    .referenceNo = .orderNo
                End If
                .contractName = arr(2)
                .contractTradeCode = arr(3)
                ' Each guarded field that fails IsNumeric keeps its default: month and year 0,
                ' direction 1, quantity 1, partial quantity 0, both prices 0.
                If IsNumeric(arr(4)) = True Then
                    .contractMonth = CInt(arr(4))
                End If
                If IsNumeric(arr(5)) = True Then
                    .contractYear = CInt(arr(5))
                End If
                ' Unlike the local layout, foreign records upper-case the contract code and keep
                ' the account number as sent.
                .contractCode = UCase(arr(6))
                .status = arr(7)
                If IsNumeric(arr(8)) = True Then
                    .buy = CInt(arr(8))
                End If
                If IsNumeric(arr(9)) = True Then
                    .orderQuantity = CInt(arr(9))
                End If
                If IsNumeric(arr(10)) = True Then
                    .partialQuantity = CInt(arr(10))
                End If
                If IsNumeric(arr(11)) = True Then
                    .price = CDbl(arr(11))
                End If
                If IsNumeric(arr(12)) = True Then
                    .executedPrice = CDbl(arr(12))
                End If

                'avoid conversion error when the order type is not numeric
                If IsNumeric(arr(13)) Then
                    .orderType = CInt(arr(13))
                Else
                    .orderType = Order.OURLIMITORDER
                End If

                ' Foreign times use a month-name pattern with hours and minutes only, so a parsed
                ' time always shows 00 seconds; for example hour 2, minute 5, PM becomes "02:05:00
                ' PM". Text that does not match is kept raw.
                Try
                    If arr(14).Trim().Length() > 0 Then
                        dd = DateTime.ParseExact(arr(14), "MMM d yyyy  h\:mtt", CultureInfo.InvariantCulture, DateTimeStyles.AllowInnerWhite)
                        .executedTime = dd.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                    Else
                        .executedTime = arr(14)
                    End If
                Catch ex As Exception
                    .executedTime = arr(14)
                End Try

                Try
                    If arr(15).Trim().Length() > 0 Then
                        dd = DateTime.ParseExact(arr(15), "MMM d yyyy  h\:mtt", CultureInfo.InvariantCulture, DateTimeStyles.AllowInnerWhite)
                        .withdrawnRequestTime = dd.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                    Else
                        .withdrawnRequestTime = arr(15)
                    End If
                Catch ex As Exception
                    .withdrawnRequestTime = arr(15)
                End Try

                Try
                    If arr(16).Trim().Length() > 0 Then
                        dd = DateTime.ParseExact(arr(16), "MMM d yyyy  h\:mtt", CultureInfo.InvariantCulture, DateTimeStyles.AllowInnerWhite)
                        .orderTime = dd.ToString("hh\:mm\:ss tt", DateTimeFormatInfo.InvariantInfo)
                    Else
                        .orderTime = arr(16)
                    End If
                Catch ex As Exception
                    .orderTime = arr(16)
                End Try

                .message = arr(17)
                .accountNo = arr(18)
                .inputBy = arr(19)
                .withdrawnBy = arr(20)
                .AECode = arr(21)
                .futuresType = futuresType
            End With
        End If
        Return retOrder
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Overrides Function toString() As String
        Dim result As String

        result = orderNo & Order.DELIMITER & _
                     accountNo & Order.DELIMITER & _
                     contractCode & Order.DELIMITER & _
                     orderTime & Order.DELIMITER & _
                     buy & Order.DELIMITER & _
                     price & Order.DELIMITER & _
                     orderQuantity & Order.DELIMITER & _
                     partialQuantity & Order.DELIMITER & _
                     executedTime & Order.DELIMITER & _
                     status & Order.DELIMITER & _
                     AECode & Order.DELIMITER & _
                     referenceNo & Order.DELIMITER & _
                     executedPrice & Order.DELIMITER & _
                     inputBy & Order.DELIMITER & _
                     withdrawnBy & Order.DELIMITER & _
                     orderType & Order.DELIMITER & _
                     futuresType & Order.DELIMITER & _
                     message

        Return result
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Function isOrderExist(ByVal futuresType As String, ByVal collectionType As Integer, ByVal orderNo As Integer) As Boolean
        Dim exist As Boolean = False

        Dim foundNo As Object

        Try
            If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
                If collectionType = Order.PENDING Then
                    foundNo = pendingCollection(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.OUTSTANDING Then
                    foundNo = outstandingCollection(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.NEEDAPPROVAL Then
                    foundNo = needApprovalCollection(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.DONE Then
                    foundNo = doneCollection(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.AMEND Then
                    foundNo = amendCollection(CStr(orderNo)).orderNo
                End If
                ' Reached only when the lookup did not throw, so the range test is what turns a
                ' successful lookup into True and keeps unmatched state values False.
                exist = (collectionType >= Order.PENDING And collectionType <= Order.AMEND)
            ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
                If collectionType = Order.PENDING Then
                    foundNo = pendingCollectionFF(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.OUTSTANDING Then
                    foundNo = outstandingCollectionFF(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.NEEDAPPROVAL Then
                    foundNo = needApprovalCollectionFF(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.DONE Then
                    foundNo = doneCollectionFF(CStr(orderNo)).orderNo
                ElseIf collectionType = Order.AMEND Then
                    foundNo = amendCollectionFF(CStr(orderNo)).orderNo
                End If
                exist = (collectionType >= Order.PENDING And collectionType <= Order.AMEND)
            End If
        Catch ex As ArgumentException
            exist = False
        Catch ex As IndexOutOfRangeException
            exist = False
        End Try

        Return exist
    End Function

    '********************************   Process for duplicate orders on order entries.   ********************************
    Public Shared Sub setDuplicateOrder(ByRef originalOrder As Order)
        Order.duplicateOrder = New Order

        Order.duplicateOrder.accountNo = originalOrder.accountNo
        Order.duplicateOrder.contractCode = originalOrder.contractCode
        Order.duplicateOrder.buy = originalOrder.buy
        Order.duplicateOrder.price = originalOrder.price
        Order.duplicateOrder.orderQuantity = originalOrder.orderQuantity
        Order.duplicateOrder.orderNo = originalOrder.orderNo

        isLastEnteredOrderCancelled = False
    End Sub

    '********************************   Process for duplicate orders from block trade.   ********************************
    Public Shared Sub setDuplicateOrder(ByVal account As String, ByVal contract As String, ByVal buy As Integer, _
                                        ByVal price As Decimal, ByVal quantity As Long, ByVal orderNo As Long)
        ' Block-trade form of the snapshot: the account is upper-cased here and the Decimal price
        ' is converted into the Double price field.
        Order.duplicateOrder = New Order

        Order.duplicateOrder.accountNo = UCase(account)
        Order.duplicateOrder.contractCode = contract
        Order.duplicateOrder.buy = buy
        Order.duplicateOrder.price = price
        Order.duplicateOrder.orderQuantity = quantity
        Order.duplicateOrder.orderNo = orderNo

        isLastEnteredOrderCancelled = False
    End Sub

    '********************************   Process for duplicate orders on order entries.   ********************************
    Public Shared Function checkDuplicateOrder(ByRef lastOrder As Order) As Boolean
        ' With no snapshot yet the answer is False. Otherwise account, contract, direction, price
        ' and quantity must all match; only the account is upper-cased before comparing, and
        ' orderNo is not compared, so a re-entry under a new number still counts.
        If IsNothing(duplicateOrder) Then
            Return False
        Else
            ' Price is an exact Double equality, e.g. 100.5 matches 100.5 but not 100.50001.
            Return (UCase(Order.duplicateOrder.accountNo) = UCase(lastOrder.accountNo) And _
                    Order.duplicateOrder.contractCode = lastOrder.contractCode And _
                    Order.duplicateOrder.buy = lastOrder.buy And _
                    Order.duplicateOrder.price = lastOrder.price And _
                    Order.duplicateOrder.orderQuantity = lastOrder.orderQuantity)
        End If
    End Function

    '********************************   Process for duplicate orders from block trade.   ********************************
    Public Shared Function checkDuplicateOrder(ByVal account As String, ByVal contract As String, ByVal buy As Integer, _
                                        ByVal price As Decimal, ByVal quantity As Long) As Boolean
        ' Same five-field comparison with the values passed separately; the Decimal price is
        ' converted to Double first. Any exception is logged and answered with True, so a failed
        ' check is treated as a duplicate.
        Try
            If IsNothing(duplicateOrder) Then
                Return False
            Else
                Return (UCase(Order.duplicateOrder.accountNo) = UCase(account) And _
                        Order.duplicateOrder.contractCode = contract And _
                        Order.duplicateOrder.buy = buy And _
                        Order.duplicateOrder.price = Convert.ToDouble(price) And _
                        Order.duplicateOrder.orderQuantity = quantity)
            End If
        Catch ex As Exception
            modLogFile.writeErrorLog("Order", "checkDuplicateOrder", ex, "", "", False)
            Return True
        End Try
    End Function

    '********************************   Process for duplicate orders on order entries.   ********************************
    Public Shared Sub setJustEnteredOrderAsCancel(ByVal orderNo As Integer)
        ' Sets the flag only when orderNo equals the snapshot's number; a cancel for any other
        ' order, or with no snapshot, changes nothing. The flag stays set until the next
        ' setDuplicateOrder.
        If Not IsNothing(Order.duplicateOrder) Then
            If orderNo = Order.duplicateOrder.orderNo Then
                isLastEnteredOrderCancelled = True
            End If
        End If
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Function createDuplicatedOrderMessage(account As String, contract As String, buy As Integer, _
                                                        price As Decimal, quantity As Long) As String
        ' Returns Nothing when no snapshot exists, because _message is assigned only inside that
        ' branch.
        Dim _message As String
        Dim _dirStr As String
        Dim _prevOrderTime As Date
        Dim _hasFoundPrevOrder As Boolean
        Dim _tmpOrder As Order

        ' Only the local-futures lists and locks are searched, and SyncLock waits without the
        ' timeout the accessors use.
        Try
            If Not IsNothing(Order.duplicateOrder) Then
                ' A buy value of 1 picks one direction label; every other value, such as 0 or 2,
                ' picks the other.
                If buy = 1 Then
                    _dirStr = langString(44)
                Else
                    _dirStr = langString(45)
                End If

                ' A cancelled last entry is looked for in the done list by referenceNo matching
                ' the snapshot's orderNo; otherwise pending is searched by orderNo, then
                ' outstanding. The first match ends that list's search even if its time fails to
                ' parse, in which case the failure is logged and the time line is left out.
                If isLastEnteredOrderCancelled = True Then
                    SyncLock _doneLock
                        ' For Each reads each item as an Order; holding the lock keeps adds and
                        ' removes that use the same lock object out while the list is walked.
                        For Each _tmpOrder In doneCollection
                            If _tmpOrder.referenceNo = Order.duplicateOrder.orderNo Then
                                Try
                                    ' Date.Parse reads the stored time text with the current
                                    ' culture, so a raw time kept by createOrder may fail here.
                                    _prevOrderTime = Date.Parse(_tmpOrder.orderTime)
                                    _hasFoundPrevOrder = True
                                Catch ex As Exception
                                    modLogFile.writeErrorLog("order", "createDuplicatedOrderMessage", ex, "Date.parse()", _tmpOrder.orderTime, False)
                                End Try
                                Exit For
                            End If
                        Next
                    End SyncLock
                Else
                    SyncLock _pendingLock
                        For Each _tmpOrder In pendingCollection
                            If _tmpOrder.orderNo = Order.duplicateOrder.orderNo Then
                                Try
                                    _prevOrderTime = Date.Parse(_tmpOrder.orderTime)
                                    _hasFoundPrevOrder = True
                                Catch ex As Exception
                                    modLogFile.writeErrorLog("order", "createDuplicatedOrderMessage", ex, "Date.parse()", _tmpOrder.orderTime, False)
                                End Try
                                Exit For
                            End If
                        Next
                    End SyncLock

                    ' Outstanding is searched both when pending had no match and when the pending
                    ' match's time failed to parse, since either case leaves the flag False.
                    If _hasFoundPrevOrder = False Then
                        SyncLock _outstandingLock
                            For Each _tmpOrder In outstandingCollection
                                If _tmpOrder.orderNo = Order.duplicateOrder.orderNo Then
                                    Try
                                        _prevOrderTime = Date.Parse(_tmpOrder.orderTime)
                                        _hasFoundPrevOrder = True
                                    Catch ex As Exception
                                        modLogFile.writeErrorLog("order", "createDuplicatedOrderMessage", ex, "Date.parse()", _tmpOrder.orderTime, False)
                                    End Try
                                    Exit For
                                End If
                            Next
                        End SyncLock
                    End If
                End If

                ' The order number line appears only for numbers above 0, and the time line only
                ' when a previous order was found and its time could be read. Account, contract,
                ' direction, price and quantity always follow, using the arguments, not the stored order.
                _message = langString(193) + vbNewLine + vbNewLine

                If Order.duplicateOrder.orderNo > 0 Then
                    _message = _message + langString(194) & ": " & Order.duplicateOrder.orderNo & vbNewLine
                End If
                If _hasFoundPrevOrder = True Then
                    _message = _message + langString(195) & ": " & _prevOrderTime & vbNewLine
                End If

                _message = _message + langString(187) & ": " & account & vbNewLine & _
                           langString(145) & ": " & contract & vbNewLine & _
                           langString(44) & "/" & langString(45) & ": " & _dirStr & vbNewLine & _
                           langString(137) & ": " & price & vbNewLine & _
                           langString(189) & ": " & quantity & vbNewLine & vbNewLine & _
                           langString(39)
            End If
        Catch ex As Exception
            ' On any failure the log includes the snapshot's order number, and the method returns
            ' whatever message was built so far, or Nothing.
            modLogFile.writeErrorLog("Order", "createDuplicatedOrderMessage", ex, "duplicate: " & Order.duplicateOrder.orderNo, "", False)
        End Try

        Return _message
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Sub addOrderToCollections(ByVal futuresType As String, ByVal odr As Order, ByVal key As String, ByVal orderType As Integer)
        ' Adds odr under key to the list chosen by futuresType and the state value; unknown values
        ' of either add nothing. A duplicate key makes Collection.Add throw, which the empty Catch
        ' swallows, so the existing entry stays and the new one is dropped without notice.
        If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
            If orderType = PENDING Then
                Try
                    ' Monitor.Exit sits in the inner Finally, reached only after TryEnter
                    ' succeeded, so the lock is released exactly when it was taken, even if Add
                    ' throws. If the _lockWaitTime wait runs out the order is not added and the
                    ' caller is not told.
                    If Monitor.TryEnter(_pendingLock, _lockWaitTime) Then
                        Try
                            pendingCollection.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALock, _lockWaitTime) Then
                        Try
                            needApprovalCollection.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLock, _lockWaitTime) Then
                        Try
                            outstandingCollection.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLock, _lockWaitTime) Then
                        Try
                            doneCollection.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLock, _lockWaitTime) Then
                        Try
                            amendCollection.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
            ' The foreign branch repeats the local one with the FF lists and their own locks, so
            ' the same key can be present in a local and a foreign list at once.
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLockFF, _lockWaitTime) Then
                        Try
                            pendingCollectionFF.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALockFF, _lockWaitTime) Then
                        Try
                            needApprovalCollectionFF.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLockFF, _lockWaitTime) Then
                        Try
                            outstandingCollectionFF.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLockFF, _lockWaitTime) Then
                        Try
                            doneCollectionFF.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLockFF, _lockWaitTime) Then
                        Try
                            amendCollectionFF.Add(odr, key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        End If
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------------------
    ' A Long is an order number, so it is the key: it goes to the String-key overload, never to the position one.
    Public Shared Function getOrderFromCollections(ByVal futuresType As String, ByVal orderNo As Long, ByVal orderType As Integer) As Order
        Return getOrderFromCollections(futuresType, CStr(orderNo), orderType)
    End Function

    ''' <summary>
    ''' Returns the order stored under key in the chosen list, or Nothing when the key is missing,
    ''' the lock wait times out, or futuresType or the state value is not recognised; callers have
    ''' to test for Nothing. odr starts as Nothing because it has no initializer.
    ''' </summary>
    Public Shared Function getOrderFromCollections(ByVal futuresType As String, ByVal key As String, ByVal orderType As Integer) As Order
        Dim odr As Order
        If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLock, _lockWaitTime) Then
                        Try
                            ' Indexing with a String looks up by key, not by position, so a key of
                            ' "3" finds the order added with key "3", not the third item.
                            odr = pendingCollection(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALock, _lockWaitTime) Then
                        Try
                            odr = needApprovalCollection(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLock, _lockWaitTime) Then
                        Try
                            odr = outstandingCollection(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLock, _lockWaitTime) Then
                        Try
                            odr = doneCollection(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLock, _lockWaitTime) Then
                        Try
                            odr = amendCollection(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
            ' Foreign lists follow the same rules, each guarded by its own FF lock.
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLockFF, _lockWaitTime) Then
                        Try
                            odr = pendingCollectionFF(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALockFF, _lockWaitTime) Then
                        Try
                            odr = needApprovalCollectionFF(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLockFF, _lockWaitTime) Then
                        Try
                            odr = outstandingCollectionFF(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLockFF, _lockWaitTime) Then
                        Try
                            odr = doneCollectionFF(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLockFF, _lockWaitTime) Then
                        Try
                            odr = amendCollectionFF(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        End If

        Return odr
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Function getOrderFromCollections(ByVal futuresType As String, ByVal index As Integer, ByVal orderType As Integer) As Order
        ' Position-based read: Collection positions start at 1, so index 0 or any value above the
        ' count throws and the method returns Nothing. The lock is held only for this one read, so
        ' a loop from 1 to getCollectionCount can see items shift if another thread removes
        ' between calls.
        Dim odr As Order
        If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLock, _lockWaitTime) Then
                        Try
                            ' Item with an Integer picks by position; an order number passed as
                            ' Integer lands here instead of in the key overload and returns
                            ' whatever order sits at that position.
                            odr = pendingCollection.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALock, _lockWaitTime) Then
                        Try
                            odr = needApprovalCollection.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLock, _lockWaitTime) Then
                        Try
                            odr = outstandingCollection.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLock, _lockWaitTime) Then
                        Try
                            odr = doneCollection.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLock, _lockWaitTime) Then
                        Try
                            odr = amendCollection.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLockFF, _lockWaitTime) Then
                        Try
                            odr = pendingCollectionFF.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALockFF, _lockWaitTime) Then
                        Try
                            odr = needApprovalCollectionFF.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLockFF, _lockWaitTime) Then
                        Try
                            odr = outstandingCollectionFF.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLockFF, _lockWaitTime) Then
                        Try
                            odr = doneCollectionFF.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLockFF, _lockWaitTime) Then
                        Try
                            odr = amendCollectionFF.Item(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        End If

        Return odr
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Function getCollectionCount(ByVal futuresType As String, ByVal orderType As Integer)
        ' count is an untyped local and the function declares no return type, so the result is an
        ' Object: the list's Count, or Nothing when the lock wait times out or the arguments match
        ' no list. Assigned to a numeric variable, Nothing becomes 0, so a timeout looks like an
        ' empty list.
        Dim count
        If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLock, _lockWaitTime) Then
                        Try
                            ' A list not yet created by initCollection throws
                            ' NullReferenceException here, which the inner Catch swallows, also
                            ' giving Nothing.
                            count = pendingCollection.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALock, _lockWaitTime) Then
                        Try
                            count = needApprovalCollection.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLock, _lockWaitTime) Then
                        Try
                            count = outstandingCollection.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLock, _lockWaitTime) Then
                        Try
                            count = doneCollection.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLock, _lockWaitTime) Then
                        Try
                            count = amendCollection.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLockFF, _lockWaitTime) Then
                        Try
                            count = pendingCollectionFF.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALockFF, _lockWaitTime) Then
                        Try
                            count = needApprovalCollectionFF.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLockFF, _lockWaitTime) Then
                        Try
                            count = outstandingCollectionFF.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLockFF, _lockWaitTime) Then
                        Try
                            count = doneCollectionFF.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLockFF, _lockWaitTime) Then
                        Try
                            count = amendCollectionFF.Count
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        End If

        Return count
    End Function

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Sub removeOrderFromCollections(ByVal futuresType As String, ByVal orderNo As Long, ByVal orderType As Integer)
        ' The Long order number is converted to its String key, so this overload removes by key;
        ' an Integer argument would instead bind to the position overload below.
        removeOrderFromCollections(futuresType, CStr(orderNo), orderType)
    End Sub

    ''' <summary>
    ''' Removes the entry stored under key from the chosen list. A missing key, a lock timeout, or
    ''' an unknown futuresType or state value leaves the lists as they were, with no error to the
    ''' caller.
    ''' </summary>
    Public Shared Sub removeOrderFromCollections(ByVal futuresType As String, ByVal key As String, ByVal orderType As Integer)
        If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLock, _lockWaitTime) Then
                        Try
                            ' Remove with a String works by key; the ArgumentException it raises
                            ' for a missing key is swallowed by the empty Catch.
                            pendingCollection.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALock, _lockWaitTime) Then
                        Try
                            needApprovalCollection.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLock, _lockWaitTime) Then
                        Try
                            outstandingCollection.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLock, _lockWaitTime) Then
                        Try
                            doneCollection.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLock, _lockWaitTime) Then
                        Try
                            amendCollection.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
            ' Foreign branch: same rules on the FF lists, so removing a local order never touches
            ' a foreign entry stored under the same key.
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLockFF, _lockWaitTime) Then
                        Try
                            pendingCollectionFF.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALockFF, _lockWaitTime) Then
                        Try
                            needApprovalCollectionFF.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLockFF, _lockWaitTime) Then
                        Try
                            outstandingCollectionFF.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLockFF, _lockWaitTime) Then
                        Try
                            doneCollectionFF.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLockFF, _lockWaitTime) Then
                        Try
                            amendCollectionFF.Remove(key)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        End If
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Sub removeOrderFromCollections(ByVal futuresType As String, ByVal index As Integer, ByVal orderType As Integer)
        ' Removes by 1-based position, and every later item moves down one place: removing
        ' position 2 from a list of 5 makes the old position 3 the new 2 and leaves 4 items, so
        ' removing several by position has to go from the highest index to the lowest. Index 0 or
        ' above the count throws inside and removes nothing.
        If futuresType = Order.FUTURESTYPE_LOCAL_FUTURES Then
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLock, _lockWaitTime) Then
                        Try
                            ' Remove with an Integer works by position, not key, so an order
                            ' number passed as Integer removes whatever order sits at that
                            ' position.
                            pendingCollection.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALock, _lockWaitTime) Then
                        Try
                            needApprovalCollection.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLock, _lockWaitTime) Then
                        Try
                            outstandingCollection.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLock, _lockWaitTime) Then
                        Try
                            doneCollection.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLock, _lockWaitTime) Then
                        Try
                            amendCollection.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLock)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        ElseIf futuresType = Order.FUTURESTYPE_FOREIGN_FUTURES Then
            ' The foreign lists take the same position rules, each under its own FF lock.
            If orderType = PENDING Then
                Try
                    If Monitor.TryEnter(_pendingLockFF, _lockWaitTime) Then
                        Try
                            pendingCollectionFF.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_pendingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = NEEDAPPROVAL Then
                Try
                    If Monitor.TryEnter(_NALockFF, _lockWaitTime) Then
                        Try
                            needApprovalCollectionFF.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_NALockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = OUTSTANDING Then
                Try
                    If Monitor.TryEnter(_outstandingLockFF, _lockWaitTime) Then
                        Try
                            outstandingCollectionFF.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_outstandingLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = DONE Then
                Try
                    If Monitor.TryEnter(_doneLockFF, _lockWaitTime) Then
                        Try
                            doneCollectionFF.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_doneLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            ElseIf orderType = AMEND Then
                Try
                    If Monitor.TryEnter(_amendLockFF, _lockWaitTime) Then
                        Try
                            amendCollectionFF.Remove(index)
                        Catch e2 As Exception

                        Finally
                            Monitor.Exit(_amendLockFF)
                        End Try
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
        End If
    End Sub

End Class
