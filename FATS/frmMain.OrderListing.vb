' Turns each raw order message into an Order and moves that order between the numbered collections
' kept by Order (1, 2, 3 and 4), refreshing the matching grids as it goes. Control takes one path
' in this order: parse the message, hand MGMG messages to processOrderSystemMessage, drop messages
' for unknown accounts, skip one echoed message per flagged key in requestHashTable, drop messages
' while the form initialises, then branch on the status code. The branches share Order's
' collections and amendCollection, OCOCollection and the stop-limit OCO helpers, loginAccount and
' the "my orders only" check box. Fill messages also reload average price and P/L for the current
' account, and several branches end with StopOrder_CallBack. Any exception is written to the error
' log and swallowed, so whatever changes were made before the failure stay in place.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Variable Declaration "

#End Region

#Region "frmMain_OrderListing"

#Region " Check Format String "
    Private Sub _processOrderMessageLF(ByVal rawString As String, ByVal futuresType As String)
        ' objOrder is the order parsed from this message. objOrderA is reused as the order already
        ' held in a collection, and as the loop variable over amendCollection. lOrderNo is the key
        ' under which this message's order is stored.
        Dim objOrder As Order, objOrderA As Order, lOrderNo As Long

        ' Status codes that are compared in more than one place. The other codes are written
        ' inline in the Case labels.
        Const PERMANENT_ORDER_COME_IN As String = "OPNO", MARKETGO_ORDER_COME_IN As String = "MGMG"
        ' Compared against inputBy after Trim and ToUpper, so differences in case or surrounding
        ' spaces still match.
        Const INPUT_BY_TESTING1_ORDER As String = "TESTING1"


        Try

            ' If parsing throws, the Catch at the end only logs the error, and the message has no
            ' effect on any collection or grid.
            objOrder = Order.createOrder(rawString, futuresType)
            lOrderNo = objOrder.orderNo

            '==========================================================================================
            ' Check request is send by this specific machine 
            ' If this machine has send out the order (i.e. DLL within this machine has an account number with T)
            ' then do not further process this order (as it is an output log), exit the sub routine immediately.
            ' (by using hash table to speed up the processing)
            '==========================================================================================
            If objOrder.status = MARKETGO_ORDER_COME_IN Then
                processOrderSystemMessage(objOrder)
                Exit Sub
            End If

            ' Messages for accounts that AccountInformation does not hold are dropped here, before
            ' any collection is touched.
            If AccountInformation.isAccountExist(objOrder.accountNo) = True Then
                ' The skip key is AECode when requestFirstType is "AE", and the account number
                ' otherwise. A True flag skips exactly one message and resets the flag to False. A
                ' missing key or a False flag lets the message through.
                If requestFirstType = "AE" Then
                    If requestHashTable.Contains(objOrder.AECode) = True Then
                        If requestHashTable(objOrder.AECode) = True Then
                            requestHashTable(objOrder.AECode) = False
                            Exit Sub
                        End If
                    End If
                Else
                    If requestHashTable.Contains(objOrder.accountNo) = True Then
                        If requestHashTable(objOrder.accountNo) = True Then
                            requestHashTable(objOrder.accountNo) = False
                            Exit Sub
                        End If
                    End If
                End If
            Else
                Exit Sub
            End If

            ' This check runs after the hash-table check, so a message that arrives during
            ' initialisation can still use up a True skip flag before it is dropped.
            If isFormInitializing = True Then
                Exit Sub
            End If

            Select Case objOrder.status
                Case PERMANENT_ORDER_COME_IN
                    ' Permanent Order is accepted 
                    ' or Order Been amended
                    If Order.isOrderExist(futuresType, 1, lOrderNo) = False Then
                        ' The collection is updated whatever the filter says. Only the grid
                        ' refresh depends on whether the order is the user's own or the "my orders
                        ' only" box is clear.
                        Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 1)
                        If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                            fgOrderRefreshMain(False, True, False, False)
                        End If

                        ' An order that now sits in collection 1 is taken out of collection 3, so
                        ' it never shows in both grids at once. The (False, False, True, False)
                        ' refresh redraws the grid tied to collection 3.
                        If Order.isOrderExist(futuresType, 3, lOrderNo) = True Then
                            Order.removeOrderFromCollections(futuresType, lOrderNo, 3)
                            fgOrderRefreshMain(False, False, True, False)
                        End If

                        ' OCO bookkeeping runs only for orders entered by the logged-in user. The
                        ' OCO reference update needs a non-empty OCOCollection, but the stop-limit
                        ' reference update runs whatever that count is.
                        If isSpecialFunctionOCOEnabled AndAlso objOrder.inputBy = loginAccount Then
                            If OCOCollection.Count > 0 Then

                                If updateOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                    'activate All Function Key
                                    fgFuncKey_OCORefresh()
                                End If

                            End If

                            If updateStopLimitOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                ' activate All Function Key
                                objOrder.isOCO = True
                                fgStopLimitRefresh()
                            End If
                        End If
                    Else
                        ' Only the status is copied onto the stored order. Price, quantity and
                        ' other fields from this message are not applied to it.
                        objOrderA = Order.getOrderFromCollections(futuresType, lOrderNo, 1)
                        objOrderA.status = objOrder.status

                        ' This refresh is not filtered by owner or by the check box, unlike the
                        ' refresh in the add branch above.
                        fgOrderRefreshMain(False, True, False, False)
                    End If

                    ' Introducing Callback function

                    StopOrder_CallBack(PERMANENT_ORDER_COME_IN, objOrder)
                    Exit Sub


                Case "PANO"
                    ' Procesisng Permanent Order 
                    ' Detail Accept with User Name
                    If isSupervisor = True AndAlso objOrder.inputBy.Trim.ToUpper.Equals(INPUT_BY_TESTING1_ORDER) = False Then
                        If Order.isOrderExist(futuresType, 3, lOrderNo) = False Then
                            If orderRequireSound = True Then
                                ' The wave file is looked up beside the executable through
                                ' Application.StartupPath.
                                playSoundFile2(Application.StartupPath & "\Approve.wav")
                            End If
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 3)
                            fgOrderRefreshMain(False, False, True, False)
                        End If
                    Else
                        If Order.isOrderExist(futuresType, 1, lOrderNo) = False Then
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 1)
                            If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(False, True, False, False)
                            End If
                        End If
                    End If

                    ' This OCO step runs whichever collection received the order, and even when
                    ' the order was already present.
                    If isSpecialFunctionOCOEnabled AndAlso objOrder.inputBy = loginAccount Then
                        If OCOCollection.Count > 0 Then

                            If updateOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                'activate All Function Key
                                fgFuncKey_OCORefresh()
                            End If
                        End If

                        If updateStopLimitOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                            ' activate All Function Key
                            objOrder.isOCO = True
                            fgStopLimitRefresh()
                        End If
                    End If

                    Exit Sub


                Case "OPOG"
                    ' Processing Permanent Order Message
                    ' Amend Permanent Order 
                    If Order.isOrderExist(futuresType, 1, lOrderNo) = True Then
                        objOrderA = Order.getOrderFromCollections(futuresType, lOrderNo, 1)
                        objOrderA.status = objOrder.status
                    Else
                        If Order.isOrderExist(futuresType, 3, lOrderNo) = True Then
                            Order.removeOrderFromCollections(futuresType, lOrderNo, 3)
                            fgOrderRefreshMain(False, False, True, False)
                        End If

                        Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 1)
                        If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                            fgOrderRefreshMain(False, True, False, False)
                        End If
                    End If

                    If isSpecialFunctionOCOEnabled AndAlso objOrder.inputBy = loginAccount Then
                        If OCOCollection.Count > 0 Then

                            If updateOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                'activate All Function Key
                                fgFuncKey_OCORefresh()
                            End If
                        End If

                        If updateStopLimitOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                            ' activate All Function Key
                            objOrder.isOCO = True
                            fgStopLimitRefresh()
                        End If
                    End If

                    Exit Sub

                Case "OSOG"

                    ' Processing Switch Order Message
                    ' move permanent Orders to OTR 
                    If Order.isOrderExist(futuresType, 3, lOrderNo) = True Then
                        Order.removeOrderFromCollections(futuresType, lOrderNo, 3)
                        fgOrderRefreshMain(False, False, True, False)
                    End If

                    ' When the order is in collection 1, the stored object (not the newly parsed
                    ' one) takes the new status and moves to collection 2. It is removed from
                    ' collection 1 before it is added to 2. If collection 2 already holds the
                    ' number, the order is simply dropped from 1.
                    If Order.isOrderExist(futuresType, 1, lOrderNo) = True Then
                        objOrderA = Order.getOrderFromCollections(futuresType, lOrderNo, 1)
                        objOrderA.status = objOrder.status
                        Order.removeOrderFromCollections(futuresType, lOrderNo, 1)
                        If Order.isOrderExist(futuresType, 2, lOrderNo) = False Then
                            Order.addOrderToCollections(objOrderA.futuresType, objOrderA, lOrderNo, 2)
                            If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(True, False, False, False)
                            End If
                        End If

                        ' Redraws the collection 1 grid without the owner filter, because an entry
                        ' has just left that collection.
                        fgOrderRefreshMain(False, True, False, False)
                    Else
                        ' When the order was not in collection 1, OCO references are updated
                        ' before the order is added to or matched in collection 2.
                        If isSpecialFunctionOCOEnabled AndAlso objOrder.inputBy = loginAccount Then
                            If OCOCollection.Count > 0 Then
                                If updateOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                    'activate All Function Key
                                    fgFuncKey_OCORefresh()
                                End If
                            End If

                            If updateStopLimitOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                ' activate All Function Key
                                fgStopLimitRefresh()
                                objOrder.isOCO = True
                            End If
                        End If


                        ' A new entry is added to collection 2. When one already exists there,
                        ' only its price is replaced with the price in this message.
                        If Order.isOrderExist(futuresType, 2, lOrderNo) = False Then
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 2)
                            If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(True, False, False, False)
                            End If
                        Else
                            objOrderA = Order.getOrderFromCollections(futuresType, lOrderNo, 2)
                            objOrderA.price = objOrder.price

                            If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(True, False, False, False)
                            End If
                        End If
                    End If

                    ' If OCO Triggered, add back the Master Order Number
                    If isSpecialFunctionOCOEnabled AndAlso OCOCollection.Count > 0 AndAlso objOrder.inputBy = loginAccount Then

                        activateOCO(futuresType, objOrder.orderNo)

                        'activate All Function Key
                        fgFuncKey_OCORefresh()

                        ' activate All Function Key
                        If updateStopLimitOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                            objOrder.isOCO = True
                            fgStopLimitRefresh()
                        End If
                    End If

                    ' The stop-order callback is told about every OSOG message that gets this far,
                    ' whichever branch ran.
                    StopOrder_CallBack("OSOG", objOrder)
                    Exit Sub


                Case "RJOG"

                    ' Procesisng Rejected Order 
                    If Order.isOrderExist(futuresType, 4, lOrderNo) = False Then

                        If Order.isOrderExist(futuresType, 3, lOrderNo) = True Then
                            Order.removeOrderFromCollections(futuresType, lOrderNo, 3)
                            fgOrderRefreshMain(False, False, True, False)
                        End If


                        ' The stored order takes the rejection's status and executed time. It is
                        ' added to collection 4 before it is removed from collection 1, so it is
                        ' never absent from both.
                        If Order.isOrderExist(futuresType, 1, lOrderNo) = True Then
                            objOrderA = Order.getOrderFromCollections(futuresType, lOrderNo, 1)
                            objOrderA.status = objOrder.status
                            objOrderA.executedTime = objOrder.executedTime
                            Order.addOrderToCollections(objOrderA.futuresType, objOrderA, lOrderNo, 4)
                            Order.removeOrderFromCollections(futuresType, lOrderNo, 1)

                            If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(False, True, False, False)
                                ' The done list gets the message object, not the stored order,
                                ' although both now carry the same status.
                                fgOrderDoneAdd(objOrder)
                            End If
                        Else

                            ' A rejection for an order not held in collection 1 is stored as it
                            ' arrived. Here the refresh and done-list add run without the owner or
                            ' check-box filter.
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 4)

                            If Order.isOrderExist(futuresType, 3, lOrderNo) = True Then
                                Order.removeOrderFromCollections(futuresType, lOrderNo, 3)
                                fgOrderRefreshMain(False, False, True, False)
                            End If

                            fgOrderRefreshMain(False, False, False, False)
                            fgOrderDoneAdd(objOrder)

                        End If

                        If isSpecialFunctionOCOEnabled AndAlso objOrder.inputBy = loginAccount Then
                            If OCOCollection.Count > 0 Then
                                ' The OCO quantities are reduced by the rejected quantity, matched
                                ' on referenceNo rather than the message's own order number.
                                If reduceOCOQuantity(futuresType, objOrder.referenceNo, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                    'activate All Function Key
                                    fgFuncKey_OCORefresh()
                                End If
                            End If

                            If reduceStopLimitOCOQuantity(futuresType, objOrder.referenceNo, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                fgStopLimitRefresh()
                            End If
                        End If
                    End If

                    ' Drops any pending amendment whose referenceNo matches. Exit For right after
                    ' Remove keeps the loop from carrying on over a collection it has just
                    ' changed.
                    For Each objOrderA In Order.amendCollection
                        If objOrderA.referenceNo = objOrder.referenceNo Then
                            Order.amendCollection.Remove(CStr(objOrderA.referenceNo))
                            Exit For
                        End If
                    Next

                    StopOrder_CallBack("RJOG", objOrder)
                    Exit Sub

                Case "PWOG"

                    '== PIC Online Partial Withdraw Notification =====
                    ' Partial withdrawal has been requested, but the
                    ' PIC server has not completed it yet
                    '===================================================

                    Exit Sub

                Case "WDOG"

                    ' Processing WithDraw Order Message
                    If Order.isOrderExist(futuresType, 4, lOrderNo) = False Then

                        If Order.isOrderExist(futuresType, 3, lOrderNo) = True Then
                            Order.removeOrderFromCollections(futuresType, lOrderNo, 3)
                            fgOrderRefreshMain(False, False, True, False)
                        End If

                        Dim partialAdd As Boolean
                        partialAdd = False

                        If Order.isOrderExist(futuresType, 2, objOrder.referenceNo) = True Then
                            objOrderA = Order.getOrderFromCollections(futuresType, objOrder.referenceNo, 2)
                            With objOrderA
                                ' The withdrawn quantity is added to the running partialQuantity.
                                ' For example, with orderQuantity 10 and partialQuantity 4, a
                                ' withdrawal of 6 makes 10, and 10 <= 10 marks the order complete.
                                ' A withdrawal of 3 makes 7, so the order stays.
                                .partialQuantity = .partialQuantity + objOrder.partialQuantity
                                If .orderQuantity <= .partialQuantity Then
                                    .status = objOrder.status
                                    partialAdd = True
                                Else
                                    partialAdd = False
                                End If
                            End With

                            ' Only a fully used order leaves collection 2. A partly withdrawn one
                            ' stays with its larger partialQuantity.
                            If partialAdd = True Then
                                Order.removeOrderFromCollections(futuresType, objOrder.referenceNo, 2)

                            End If


                            ' The withdrawal message is stored in collection 4 whether or not the
                            ' original order was fully withdrawn.
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 4)

                            If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(True, False, False, False)
                                fgOrderDoneAdd(objOrder)
                            End If


                        ElseIf Order.isOrderExist(futuresType, 1, objOrder.referenceNo) = True Then
                            objOrderA = Order.getOrderFromCollections(futuresType, objOrder.referenceNo, 1)
                            With objOrderA
                                .partialQuantity = .partialQuantity + objOrder.partialQuantity
                                If .orderQuantity <= .partialQuantity Then
                                    .status = objOrder.status
                                    partialAdd = True
                                Else
                                    partialAdd = False
                                End If
                            End With

                            If partialAdd = True Then
                                ' The same completeness rule as the collection 2 branch above,
                                ' applied to collection 1.
                                Order.removeOrderFromCollections(futuresType, objOrder.referenceNo, 1)
                            End If

                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 4)

                            If objOrder.inputBy = loginAccount OrElse chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(False, True, False, False)
                                fgOrderDoneAdd(objOrder)
                            End If
                        ElseIf Order.isOrderExist(futuresType, 3, objOrder.referenceNo) = True Then

                            ' No quantity check is made for collection 3. The referenced order is
                            ' removed outright, and the grid refresh and done-list add are not
                            ' filtered by owner.
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 4)
                            Order.removeOrderFromCollections(futuresType, objOrder.referenceNo, 3)

                            fgOrderRefreshMain(False, False, True, False)
                            fgOrderDoneAdd(objOrder)

                        End If

                        ' Unlike the rejection branch, both OCO views here are redrawn whatever
                        ' the reduce calls return.
                        If isSpecialFunctionOCOEnabled AndAlso objOrder.inputBy = loginAccount Then
                            If OCOCollection.Count > 0 Then
                                reduceOCOQuantity(futuresType, objOrder.referenceNo, objOrder.orderQuantity, objOrder.accountNo)
                                'activate All Function Key
                                fgFuncKey_OCORefresh()
                            End If

                            reduceStopLimitOCOQuantity(futuresType, objOrder.referenceNo, objOrder.orderQuantity, objOrder.accountNo)
                            fgStopLimitRefresh()
                        End If


                        For Each objOrderA In Order.amendCollection
                            If objOrderA.referenceNo = objOrder.referenceNo Then
                                ' Login names are compared case-insensitively through UCase. A
                                ' pending amendment survives only when the current user made the
                                ' withdrawal. Otherwise it is discarded.
                                If UCase(objOrder.withdrawnBy) = UCase(loginAccount) Then
                                    objOrderA.send = True

                                    ' The amendment quantity is capped at the withdrawn quantity.
                                    ' For example, an amendment for 8 after a withdrawal of 5
                                    ' becomes 5. If the withdrawal quantity is 0, the amendment
                                    ' becomes 0 and is discarded unsent.
                                    If objOrderA.orderQuantity > objOrder.partialQuantity Then
                                        objOrderA.orderQuantity = objOrder.partialQuantity
                                    End If

                                    If objOrderA.orderQuantity = 0 Then
                                        objOrderA.send = False
                                        Order.amendCollection.Remove(CStr(objOrderA.referenceNo))
                                    End If

                                Else
                                    Order.amendCollection.Remove(CStr(objOrderA.referenceNo))
                                End If

                                ' A surviving amendment is sent at once with sendOrder(True, …,
                                ' "NM"), then cleared and removed. The loop then ends because at
                                ' most one entry per referenceNo is handled.
                                If objOrderA.send = True Then
                                    Dim objAccountInfo As AccountInformation = AccountInformation.getAccount(1, objOrderA.accountNo)

                                    sendOrder(True, objOrderA, "NM")
                                    objOrderA.send = False
                                    Order.amendCollection.Remove(CStr(objOrderA.referenceNo))
                                End If
                                Exit For
                            End If
                        Next
                    End If

                    ' This callback runs even when the order was already in collection 4 and the
                    ' block above was skipped.
                    StopOrder_CallBack("WDOG", objOrder)
                    Exit Sub

                Case "PDOG"

                    '== PIC Online Order Partially Withdrawn ====
                    'PIC Online partially withdraw the order and Pending
                    'Partial Withdrawn in Order Listing.
                    '============================================

                    Exit Sub

                Case "DNOG"
                    ' Processing Executed Order Message
                    If Order.isOrderExist(futuresType, 4, lOrderNo) = False AndAlso objOrder.orderNo <> objOrder.referenceNo Then

                        If Order.isOrderExist(futuresType, 3, lOrderNo) = True Then
                            Order.removeOrderFromCollections(futuresType, lOrderNo, 3)
                            fgOrderRefreshMain(False, False, True, False)
                        End If

                        Dim partialAdd As Boolean
                        partialAdd = False

                        ' The search order matches the withdrawal handling: collection 2, then 1,
                        ' then neither. The fill itself is stored under lOrderNo in collection 4
                        ' in every branch.
                        If Order.isOrderExist(futuresType, 2, objOrder.referenceNo) = True Then
                            objOrderA = Order.getOrderFromCollections(futuresType, objOrder.referenceNo, 2)
                            With objOrderA
                                .partialQuantity = .partialQuantity + objOrder.partialQuantity
                                If .orderQuantity <= .partialQuantity Then
                                    .status = objOrder.status
                                    partialAdd = True
                                Else
                                    partialAdd = False
                                End If
                            End With

                            If partialAdd = True Then
                                Order.removeOrderFromCollections(futuresType, objOrder.referenceNo, 2)
                            End If

                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 4)

                            ' For the user's own fills, the grids always refresh, with an optional
                            ' pop-up and sound. Other users' fills only refresh the grids, and
                            ' only when "my orders only" is clear.
                            If objOrder.inputBy = loginAccount Then
                                fgOrderRefreshMain(True, False, False, False)
                                fgOrderDoneAdd(objOrder)

                                If orderRequireDoneNotification = True Then
                                    Dim objOrderDoneNotification As New frmOrderDoneNotification

                                    objOrderDoneNotification.TopMost = True

                                    Dim sTelephoneNumber As String = AccountInformation.getTelephoneNumber(objOrder.accountNo)
                                    ' IsNothing falls back to the mobile number only when the
                                    ' telephone lookup returns Nothing. An empty string is kept as
                                    ' it is.
                                    If IsNothing(sTelephoneNumber) Then sTelephoneNumber = AccountInformation.getMobileNumber(objOrder.accountNo)

                                    Dim sClientName As String = AccountInformation.getClientName(objOrder.accountNo)

                                    objOrderDoneNotification.initForm(objOrder, sTelephoneNumber, sClientName)

                                    ' BeginInvoke queues the pop-up on the form's UI thread and
                                    ' returns at once, so this handler does not wait for the
                                    ' window to show.
                                    BeginInvoke(New showPopUpWindowDelegate(AddressOf showPopUpWindow), objOrderDoneNotification)

                                End If

                                If orderRequireSound = True Then playSoundFile2(Application.StartupPath & "\Done.wav")

                            ElseIf chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(True, False, False, False)
                                fgOrderDoneAdd(objOrder)
                            End If

                            ' The average price and P/L views reload for any fill on the currently
                            ' selected account, whoever entered the order.
                            If objOrder.accountNo = AccountInformation.currentAccountString Then
                                loadAveragePrice()
                                fgMarketData_AvgRefresh(True)
                                fgMarketData_PLEquityRefresh()
                            End If

                        ElseIf Order.isOrderExist(futuresType, 1, objOrder.referenceNo) = True Then
                            objOrderA = Order.getOrderFromCollections(futuresType, objOrder.referenceNo, 1)
                            With objOrderA
                                .partialQuantity = .partialQuantity + objOrder.partialQuantity
                                If .orderQuantity <= .partialQuantity Then
                                    .status = objOrder.status
                                    partialAdd = True
                                Else
                                    partialAdd = False
                                End If
                            End With

                            ' A partly filled order in collection 1 is moved to collection 2 with
                            ' status "OSOG". A fully filled one is only removed. For example, a
                            ' first fill of 2 on an order for 5 gives 2 < 5, so it moves to
                            ' collection 2. A fill that brings partialQuantity to 5 removes it.
                            If partialAdd = False Then
                                objOrderA.status = "OSOG"
                                Order.addOrderToCollections(objOrderA.futuresType, objOrderA, objOrder.referenceNo, 2)
                            End If

                            ' The order is removed from collection 1 in both cases, after any copy
                            ' has been placed in collection 2.
                            Order.removeOrderFromCollections(futuresType, objOrder.referenceNo, 1)
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 4)

                            If objOrder.inputBy = loginAccount Then
                                fgOrderRefreshMain(False, True, False, False)
                                fgOrderDoneAdd(objOrder)

                                If orderRequireDoneNotification = True Then
                                    Dim objOrderDoneNotification As New frmOrderDoneNotification

                                    objOrderDoneNotification.TopMost = True

                                    Dim sTelephoneNumber As String = AccountInformation.getTelephoneNumber(objOrder.accountNo)
                                    If IsNothing(sTelephoneNumber) Then sTelephoneNumber = AccountInformation.getMobileNumber(objOrder.accountNo)

                                    Dim sClientName As String = AccountInformation.getClientName(objOrder.accountNo)

                                    objOrderDoneNotification.initForm(objOrder, sTelephoneNumber, sClientName)

                                    BeginInvoke(New showPopUpWindowDelegate(AddressOf showPopUpWindow), objOrderDoneNotification)
                                End If

                                If orderRequireSound = True Then playSoundFile2(Application.StartupPath & "\Done.wav")

                            ElseIf chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(False, True, False, False)
                                fgOrderDoneAdd(objOrder)
                            End If

                            If objOrder.accountNo = AccountInformation.currentAccountString Then
                                loadAveragePrice()
                                fgMarketData_AvgRefresh(True)
                                fgMarketData_PLEquityRefresh()
                            End If

                        Else
                            ' A fill with no matching order in collections 1 to 3 is still
                            ' recorded in collection 4. The refresh touches none of the order
                            ' grids; it only updates the done list and, for the current account,
                            ' the prices.
                            Order.addOrderToCollections(objOrder.futuresType, objOrder, lOrderNo, 4)

                            If objOrder.inputBy = loginAccount Then
                                fgOrderRefreshMain(False, False, False, False)
                                fgOrderDoneAdd(objOrder)

                                If orderRequireDoneNotification = True Then
                                    Dim objOrderDoneNotification As New frmOrderDoneNotification

                                    objOrderDoneNotification.TopMost = True

                                    Dim sTelephoneNumber As String = AccountInformation.getTelephoneNumber(objOrder.accountNo)
                                    If IsNothing(sTelephoneNumber) Then sTelephoneNumber = AccountInformation.getMobileNumber(objOrder.accountNo)

                                    Dim sClientName As String = AccountInformation.getClientName(objOrder.accountNo)

                                    objOrderDoneNotification.initForm(objOrder, sTelephoneNumber, sClientName)
                                    BeginInvoke(New showPopUpWindowDelegate(AddressOf showPopUpWindow), objOrderDoneNotification)

                                End If

                                If orderRequireSound = True Then playSoundFile2(Application.StartupPath & "\Done.wav")
                            ElseIf chkOrder_MyOrderOnly.Checked = False Then
                                fgOrderRefreshMain(False, False, False, False)
                                fgOrderDoneAdd(objOrder)
                            End If

                            If objOrder.accountNo = AccountInformation.currentAccountString Then
                                loadAveragePrice()
                                fgMarketData_AvgRefresh(True)
                                fgMarketData_PLEquityRefresh()
                            End If
                        End If

                        ' activateOCO is keyed by the fill's own order number, and triggerOCO
                        ' below is keyed by referenceNo with the executed price. Both run only for
                        ' the user's own fills.
                        If isSpecialFunctionOCOEnabled AndAlso OCOCollection.Count > 0 AndAlso objOrder.inputBy = loginAccount Then

                            activateOCO(futuresType, objOrder.orderNo)

                            'activate All Function Key
                            fgFuncKey_OCORefresh()

                            If updateStopLimitOCOReferenceNo(futuresType, objOrder.orderNo, objOrder.price, objOrder.buy, objOrder.orderQuantity, objOrder.accountNo) = True Then
                                objOrder.isOCO = True
                                fgStopLimitRefresh()
                            End If
                        End If

                        If isSpecialFunctionOCOEnabled AndAlso objOrder.inputBy = loginAccount Then
                            Call triggerOCO(futuresType, objOrder.referenceNo, objOrder.price, objOrder.buy, objOrder.executedPrice, objOrder.orderQuantity, objOrder.accountNo)

                            ' The stop-limit quantity is reduced by the fill's orderQuantity, and
                            ' the view is redrawn whatever the call returns.
                            reduceStopLimitOCOQuantity(futuresType, objOrder.referenceNo, objOrder.orderQuantity, objOrder.accountNo)
                            fgStopLimitRefresh()
                        End If
                        ' Leaving here and falling past End Select when the guard fails end in the
                        ' same way. No callback is raised for fills.
                        Exit Sub
                    End If

                Case "SONO"
                    ' SONO has no Exit Sub, but it is the last Case, so control goes straight on
                    ' to End Select.
                    Call RecoverServerStopOrder()

                    StopOrder_CallBack("SONO", objOrder)

            End Select
        Catch ex As Exception
            ' The final False argument is passed through to writeErrorLog. The method returns
            ' normally after logging.
            writeErrorLog("frmMain", "_processOrderMessageLF", ex, "", "", False)
        End Try
    End Sub

#End Region

#End Region

End Class
