' Turns raw order messages into updates of the order collections kept by `Order`, and sends
' stop-limit orders and queued amendments. `processOrderMessage` picks a handler by futures type
' ("L" or "F"), then changes the image of that type's tab when another tab is selected. The
' foreign handler parses the string into an `Order` and drops it if an account or request-flag
' filter says so. It then uses the status code to add, update or move orders among numbered
' collections (1, 2, 3, 4 and 5) and refreshes grids. System messages skip the first call, then
' fetch text from a service and show it through `BeginInvoke`. `sendStopLimitOrder` copies a
' `StopLimitOrder` into a new `Order` and returns what `sendOrder` returns.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "   Class Variables ..."

#End Region

#Region "   Order Message Processing ..."

    ''' <summary>
    ''' Parses one foreign message, applies the account and request filters, then moves or updates
    ''' the order in the collections by its status code. Grid refreshes follow a fixed pattern: a
    ''' call with `True` as the first argument follows a change to collection 2, and a call with
    ''' `True` as the second argument follows a change to collection 1. Any exception is logged here
    ''' and not rethrown.
    ''' </summary>
    Private Sub _processOrderMessageFF(ByVal rawString As String, ByVal futuresType As String)
        Try
            Dim newOrder As Order
            Dim thisAmendOrder As Order
            Dim orderNo As Long
            Dim foreignOrder As Order

            Dim amendOrder As Order
            Dim thisOrder As Order

            Dim rejectOrder As Order

            Dim thePartialOrder As Order

            ' The parsed order number is the key into every collection below, except where a
            ' message points at its parent through `referenceNo`.
            newOrder = Order.createOrder(rawString, futuresType)
            orderNo = newOrder.orderNo

            ' Messages for accounts that `AccountInformation` does not know are dropped before any
            ' flag is read or changed.
            If Not AccountInformation.isAccountExistFF(newOrder.accountNo) Then Exit Sub

            'check autorized request
            If requestFirstTypeFF = "AE" Then
                ' `requestListFF` is keyed by AE code or by account number, depending on
                ' `requestFirstTypeFF`. A `True` entry swallows exactly one message and is reset
                ' to `False`. For example, a key set to `True` drops the next message for that
                ' key, and the message after that goes through.
                If requestListFF.Contains(newOrder.AECode) Then
                    If requestListFF.Item(newOrder.AECode) = True Then
                        requestListFF.Item(newOrder.AECode) = False
                        Exit Sub
                    End If
                End If
            Else
                ' Same one-shot rule, keyed by account number.
                If requestListFF.Contains(newOrder.accountNo) Then
                    If requestListFF.Item(newOrder.accountNo) = True Then
                        requestListFF.Item(newOrder.accountNo) = False
                        Exit Sub
                    End If
                End If
            End If

            ' A message that reaches this line has already had its request flag consumed above,
            ' even when the form is still initializing and the message goes no further.
            If isFormInitializing Then Return
            If userType = Enumz.FATS.user.normalDealer Then
                If Not AccountInformation.isAccountExistFF(newOrder.accountNo) Then Return
            End If

            ' Status codes without a `Case` below are ignored without any error.
            Select Case newOrder.status
                Case "OP"
                    ' For "OP", a new number goes into collection 1. A repeat only copies the new
                    ' status onto the stored object, and that path refreshes the grid whatever the
                    ' owner or the filter checkbox says.
                    If Not Order.isOrderExist(futuresType, 1, orderNo) Then
                        Order.addOrderToCollections(futuresType, newOrder, orderNo, 1)
                        ' Refreshes only when the login account entered the order or the "my
                        ' orders only" checkbox is clear. This same condition guards most
                        ' refreshes below.
                        If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(False, True, False)
                    Else
                        foreignOrder = Order.getOrderFromCollections(futuresType, orderNo, 1)
                        foreignOrder.status = newOrder.status
                        Call fgOrderRefreshMainFF(False, True, False)
                    End If
                Case "PE"
                    ' For "PE", a repeated order number is ignored entirely, so its stored status
                    ' is not updated.
                    If Not Order.isOrderExist(futuresType, 1, orderNo) Then
                        Order.addOrderToCollections(futuresType, newOrder, orderNo, 1)
                        If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(False, True, False)
                    End If
                Case "OR" 'Remarks: Orders that are Partially Executed will have status OR
                    ' The stored object is fetched before its removal from collection 1. It is
                    ' given the new status and added to collection 2, so the same instance moves
                    ' across.
                    If Order.isOrderExist(futuresType, 1, orderNo) Then
                        'This order status is Partially Execute
                        'Move from Pending -> FullExecute
                        amendOrder = Order.getOrderFromCollections(futuresType, orderNo, 1)
                        amendOrder.status = newOrder.status
                        If Not Order.isOrderExist(futuresType, 2, orderNo) Then
                            Order.addOrderToCollections(futuresType, amendOrder, orderNo, 2)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(True, False, False)
                        End If
                        Order.removeOrderFromCollections(futuresType, orderNo, 1)
                        ' The collection-1 grid is refreshed after the removal whatever the owner
                        ' filter says, so the moved row disappears from it.
                        Call fgOrderRefreshMainFF(False, True, False)
                    Else
                        'Order does not exist in OrderBook
                        If Not Order.isOrderExist(futuresType, 2, orderNo) Then
                            ' With no entry in collection 1, the order is either added to
                            ' collection 2 or its stored copy there gets the new price and
                            ' quantity.
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 2)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(True, False, False)
                        Else
                            thisOrder = Order.getOrderFromCollections(futuresType, orderNo, 2)
                            thisOrder.price = newOrder.price
                            thisOrder.orderQuantity = newOrder.orderQuantity
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(True, False, False)
                        End If
                    End If
                Case "RJ"
                    ' A rejection whose number is already in collection 4 is skipped, so a
                    ' repeated message adds no second row.
                    If Not Order.isOrderExist(futuresType, 4, orderNo) Then
                        ' Collection 1 is searched before collection 2. The stored object keeps
                        ' its own fields and takes only the status, the time and, on this path,
                        ' the message.
                        If Order.isOrderExist(futuresType, 1, orderNo) Then
                            'Move from Pending
                            rejectOrder = Order.getOrderFromCollections(futuresType, orderNo, 1)
                            rejectOrder.status = newOrder.status
                            rejectOrder.executedTime = newOrder.executedTime
                            rejectOrder.message = newOrder.message
                            Order.addOrderToCollections(futuresType, rejectOrder, orderNo, 4)
                            Order.removeOrderFromCollections(futuresType, orderNo, 1)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                Call fgOrderRefreshMainFF(False, True, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        ElseIf Order.isOrderExist(futuresType, 2, orderNo) Then
                            'Move from Executed
                            rejectOrder = Order.getOrderFromCollections(futuresType, orderNo, 2)
                            rejectOrder.status = newOrder.status
                            rejectOrder.executedTime = newOrder.executedTime
                            ' It is added to collection 4 before its removal from collection 2,
                            ' under the same order number.
                            Order.addOrderToCollections(futuresType, rejectOrder, orderNo, 4)
                            Order.removeOrderFromCollections(futuresType, orderNo, 2)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                Call fgOrderRefreshMainFF(True, False, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        Else
                            ' With no earlier entry, the parsed order goes straight to collection
                            ' 4 and the done grid, without the owner or filter check.
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            fgOrderDoneAddFF(newOrder)
                        End If
                    End If
                Case "PW"
                    ' For "PW" with an entry in collection 1, the parsed message object, not the
                    ' stored one, is placed in collection 2.
                    If Order.isOrderExist(futuresType, 1, orderNo) Then
                        If Not Order.isOrderExist(futuresType, 2, orderNo) Then
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 2)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(True, False, False)
                        End If
                        Order.removeOrderFromCollections(futuresType, orderNo, 1)
                        Call fgOrderRefreshMainFF(False, True, False)
                    Else
                        If Not Order.isOrderExist(futuresType, 2, orderNo) Then
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 2)
                        Else
                            ' When collection 2 already holds the order, only price, message,
                            ' status and `withdrawnBy` are overwritten. Quantities are kept.
                            thePartialOrder = Order.getOrderFromCollections(futuresType, orderNo, 2)
                            thePartialOrder.price = newOrder.price
                            thePartialOrder.message = newOrder.message
                            thePartialOrder.status = newOrder.status
                            thePartialOrder.withdrawnBy = newOrder.withdrawnBy
                        End If
                        If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(True, False, False)
                    End If
                Case "WD"
                    'Withdraw a Pending/FullExecute/PartialExecute Order ( initiate by dealer/client).
                    If Not Order.isOrderExist(futuresType, 4, orderNo) Then
                        Dim matchWDOrder As Boolean = False
                        ' For "WD", the order being withdrawn is found by `referenceNo`, while the
                        ' withdrawal itself is stored in collection 4 under its own order number.
                        ' Collections 2, 1 and 3 are tried in that order, and only the first match
                        ' is moved.
                        If Order.isOrderExist(futuresType, 2, newOrder.referenceNo) Then
                            'Move from FullExecuted
                            Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 2)
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                Call fgOrderRefreshMainFF(True, False, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        ElseIf Order.isOrderExist(futuresType, 1, newOrder.referenceNo) Then
                            'Move from Pending
                            Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 1)
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                Call fgOrderRefreshMainFF(False, True, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        ElseIf Order.isOrderExist(futuresType, 3, newOrder.referenceNo) Then
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 3)
                            fgOrderDoneAddFF(newOrder)
                        End If

                        ' The amendment loop runs even when no collection matched above. It
                        ' handles only the first queued amendment whose `referenceNo` equals the
                        ' withdrawn order's.
                        For Each amendOrder In Order.amendCollectionFF
                            If amendOrder.referenceNo = newOrder.referenceNo Then
                                ' Only a withdrawal by the login account (compared without case)
                                ' releases the amendment. Its quantity is capped at the
                                ' withdrawal's quantity: an amendment for 10 after a withdrawal of
                                ' 4 is sent for 4.
                                If newOrder.withdrawnBy.ToUpper = loginAccountFF.ToUpper Then
                                    amendOrder.send = True
                                    If amendOrder.orderQuantity > newOrder.orderQuantity Then amendOrder.orderQuantity = newOrder.orderQuantity
                                    ' A cap to zero, for example after a withdrawal of 0, cancels
                                    ' the send and drops the amendment from collection 5.
                                    If amendOrder.orderQuantity = 0 Then
                                        amendOrder.send = False
                                        Order.removeOrderFromCollections(amendOrder.futuresType, amendOrder.referenceNo, 5)
                                    End If
                                Else
                                    ' A withdrawal by anyone else discards the amendment by the
                                    ' key `futuresType & referenceNo`, so type "F" with reference
                                    ' 123 gives "F123".
                                    Order.amendCollection.Remove(amendOrder.futuresType & amendOrder.referenceNo)
                                End If
                                If amendOrder.send Then
                                    Dim account As AccountInformation = AccountInformation.getAccount(amendOrder.accountNo)
                                    ' Sends the amendment with "NM" as the input source, the same
                                    ' argument position that `sendStopLimitOrder` fills with its
                                    ' `inputSource`.
                                    sendOrder(False, amendOrder, "NM")
                                    ' The flag is cleared and the entry removed from collection 5
                                    ' after sending, so a later withdrawal message cannot send it
                                    ' again.
                                    amendOrder.send = False
                                    Order.removeOrderFromCollections(amendOrder.futuresType, amendOrder.referenceNo, 5)
                                End If
                                ' Stops at the first match, which also ends the loop right after
                                ' `Remove` may have changed a collection.
                                Exit For
                            End If
                        Next
                    End If
                Case "WP"
                    'Withdraw a Pending/FullExecute/PartialExecute Order (Initiate by foreign party).
                    If Not Order.isOrderExist(futuresType, 4, orderNo) Then
                        Dim matchWDOrder As Boolean = False
                        If Order.isOrderExist(futuresType, 2, newOrder.referenceNo) Then
                            'Move from FullExecuted
                            Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 2)
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                Call fgOrderRefreshMainFF(True, False, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        ElseIf Order.isOrderExist(futuresType, 1, newOrder.referenceNo) Then
                            'Move from Pending
                            Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 1)
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                Call fgOrderRefreshMainFF(False, True, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        ElseIf Order.isOrderExist(futuresType, 3, newOrder.referenceNo) Then
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 3)
                            fgOrderDoneAddFF(newOrder)
                        End If

                        For Each amendOrder In Order.amendCollectionFF
                            If amendOrder.referenceNo = newOrder.referenceNo Then
                                If newOrder.withdrawnBy.ToUpper = loginAccountFF.ToUpper Then
                                    amendOrder.send = True
                                    If amendOrder.orderQuantity > newOrder.orderQuantity Then amendOrder.orderQuantity = newOrder.orderQuantity
                                    If amendOrder.orderQuantity = 0 Then
                                        amendOrder.send = False
                                        Order.removeOrderFromCollections(amendOrder.futuresType, amendOrder.referenceNo, 5)
                                    End If
                                Else
                                    Order.amendCollection.Remove(amendOrder.futuresType & amendOrder.referenceNo)
                                End If
                                If amendOrder.send Then
                                    Dim account As AccountInformation = AccountInformation.getAccount(amendOrder.accountNo)
                                    sendOrder(False, amendOrder, "NM")
                                    amendOrder.send = False
                                    Order.removeOrderFromCollections(amendOrder.futuresType, amendOrder.referenceNo, 5)
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Case "PD"
                    ' For "PD", only the status of an existing collection-2 entry changes. The
                    ' `IsNothing` check covers a lookup that returns `Nothing` even though the
                    ' existence test passed.
                    If Order.isOrderExist(futuresType, 2, orderNo) Then
                        thisAmendOrder = Order.getOrderFromCollections(futuresType, orderNo, 2)
                        If Not IsNothing(thisAmendOrder) Then
                            thisAmendOrder.status = newOrder.status
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then Call fgOrderRefreshMainFF(True, False, False)
                        End If
                    End If
                Case "DN"
                    ' For "DN", a fill already in collection 4 is skipped. The fill's quantity is
                    ' added to its parent, found by `referenceNo`, to decide whether the parent is
                    ' now complete.
                    If Not Order.isOrderExist(futuresType, 4, orderNo) Then
                        Dim isFullExecute As Boolean = False
                        'Partial Executed
                        If Order.isOrderExist(futuresType, 2, newOrder.referenceNo) Then

                            thisAmendOrder = Order.getOrderFromCollections(futuresType, newOrder.referenceNo, 2)

                            With thisAmendOrder
                                ' Example: parent quantity 10, already filled 6, fill of 4 gives
                                ' 10, which is at least 10, so it is full. The parent takes the
                                ' "DN" status and leaves collection 2. A fill of 3 gives 9, and
                                ' the parent stays.
                                .partialQuantity = .partialQuantity + newOrder.orderQuantity
                                If .orderQuantity <= .partialQuantity Then
                                    .status = newOrder.status
                                    isFullExecute = True
                                Else
                                    isFullExecute = False
                                End If
                            End With

                            ' The fill itself is always recorded in collection 4, whether or not
                            ' the parent was completed.
                            If isFullExecute Then Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 2)
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                Call fgOrderRefreshMainFF(True, False, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        ElseIf Order.isOrderExist(futuresType, 1, newOrder.referenceNo) Then
                            thisAmendOrder = Order.getOrderFromCollections(futuresType, newOrder.referenceNo, 1)

                            With thisAmendOrder
                                ' Same accumulation for a parent still in collection 1. For
                                ' example, quantity 5 with a fill of 2 leaves 2 filled, which is
                                ' short.
                                .partialQuantity = .partialQuantity + newOrder.orderQuantity
                                If .orderQuantity <= .partialQuantity Then
                                    .status = newOrder.status
                                    isFullExecute = True
                                Else
                                    isFullExecute = False
                                End If
                            End With

                            ' A short parent is set to "OR" and moved into collection 2 under its
                            ' own number. A full one is only removed from collection 1, so it ends
                            ' up in neither collection.
                            If Not isFullExecute Then
                                thisAmendOrder.status = "OR"
                                Order.addOrderToCollections(futuresType, thisAmendOrder, newOrder.referenceNo, 2)
                            End If

                            Order.removeOrderFromCollections(futuresType, newOrder.referenceNo, 1)
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then
                                ' Both grids are refreshed because this branch can change
                                ' collection 1 and collection 2 together.
                                Call fgOrderRefreshMainFF(True, True, False)
                                fgOrderDoneAddFF(newOrder)
                            End If
                        Else
                            ' A fill with no known parent is kept only in collection 4.
                            Order.addOrderToCollections(futuresType, newOrder, orderNo, 4)
                            If newOrder.inputBy = loginAccountFF OrElse Not chkOrder_MyOrderOnlyFF.Checked Then fgOrderDoneAddFF(newOrder)
                        End If

                        ' The popup and the sound are only for fills of orders entered by the
                        ' login account, and each depends on its own setting.
                        If newOrder.inputBy = loginAccountFF Then
                            ' 2018.01.17 - Add settings for Order Done Notification
                            If orderRequireDoneNotification Then
                                ' The popup is built here, and `BeginInvoke` queues it to the
                                ' form's UI thread instead of showing it in the middle of this
                                ' handler.
                                Dim orderDoneNotification As New frmOrderDoneNotification
                                Dim thisPhone As String
                                Dim thisName As String

                                orderDoneNotification.Owner = Me
                                orderDoneNotification.TopMost = True

                                thisPhone = AccountInformation.getTelephoneNumber(newOrder.accountNo)

                                ' The mobile number is used only when the telephone lookup returns
                                ' `Nothing`.
                                If IsNothing(thisPhone) Then
                                    thisPhone = AccountInformation.getMobileNumber(newOrder.accountNo)
                                End If

                                thisName = AccountInformation.getClientName(newOrder.accountNo)

                                orderDoneNotification.initForm(newOrder, thisPhone, thisName)
                                BeginInvoke(New showPopUpWindowDelegate(AddressOf showPopUpWindow), New Object() {orderDoneNotification})
                            End If

                            ' 2018.01.25 - Add settings for Play Sound when each Order is Executed (i.e. Order Done)
                            If orderRequireSound Then
                                ' The sound file is read from the application's startup folder.
                                modWinAPI.playSoundFile2(Application.StartupPath & "\Done.wav")
                            End If
                        End If

                        ' Positions and equity are fetched again and then redrawn, but only when
                        ' the fill's account is the one currently shown.
                        If newOrder.accountNo = AccountInformation.currentAccountStringFF Then
                            Call getPositionsFF()
                            Call getEquityFF()
                            Call fgFFP_PositionRefresh()
                            Call fgFFP_EquityRefresh(True)
                        End If
                    End If
            End Select

        Catch ex As Exception
            writeErrorLog("frmMain", "_processOrderMessageFF", ex, "", "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Entry point for an order message of either futures type. It drops messages while the form is
    ''' closing and drops the "-" and "0" markers before dispatching. Errors from the handlers are
    ''' logged here with `True` as the last argument.
    ''' </summary>
    Private Sub processOrderMessage(ByVal rawString As String, ByVal futuresType As String)

        If isFormClosing Then Return

        Const nothingOrder As String = "-"
        Const nullOrder As String = "0"

        If rawString = nothingOrder Then Return
        If rawString = nullOrder Then Return

        Try

            ' "L" goes to the local handler and "F" to the foreign one. Any other type is ignored.
            If futuresType = "L" Then
                _processOrderMessageLF(rawString, futuresType)

                ' When the local tab (index 0) is not selected, its image index is set to 3 and
                ' the tabs are refreshed.
                If tabOrderType.SelectedIndex <> 0 Then
                    tabOrderType_Local.ImageIndex = 3
                    Call tabOrderTypeRefresh()
                End If
            ElseIf futuresType = "F" Then
                _processOrderMessageFF(rawString, futuresType)

                ' The foreign tab (index 1) gets image index 4 in the same way.
                If tabOrderType.SelectedIndex <> 1 Then
                    tabOrderType_Foreign.ImageIndex = 4
                    Call tabOrderTypeRefresh()
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "processOrderMessage", ex, "", "", True)
        End Try

    End Sub

    ''' <summary>
    ''' Completes an asynchronous `processOrderMessageDelegate` call. The async state must be the
    ''' delegate itself, which `EndInvoke` needs. `EndInvoke` also rethrows any exception raised
    ''' during the call, and that exception is logged here.
    ''' </summary>
    Private Sub processOrderMessageCallBack(ByVal ar As IAsyncResult)
        Try
            Dim processOrderMessage_client_delegateCall As processOrderMessageDelegate = CType(ar.AsyncState, processOrderMessageDelegate)
            processOrderMessage_client_delegateCall.EndInvoke(ar)
        Catch ex As Exception
            writeErrorLog("frmMain", "processOrderMessageCallBack", ex, "", "", True)
        End Try
    End Sub

    Private Sub processOrderSystemMessage(ByVal arrivedOrder As Order)

        ' `Static` keeps the flag between calls, so only the very first system message is skipped
        ' without a popup.
        Static FIRST_SYSTEM_MESSAGE As Boolean = False

        Try
            If Not FIRST_SYSTEM_MESSAGE Then
                FIRST_SYSTEM_MESSAGE = True
            Else
                Dim thisConnector As RM_FATS.RMService
                Dim thisSystemMessage As String
                Dim thisFrmAnnouncement As frmAnnouncement

                ' The message body is not in the `Order`: it is fetched from the service by the
                ' order number, and the order time is used as the announcement time.
                thisConnector = modConnector_LF.getInstance
                thisSystemMessage = thisConnector.GetSystemMsg(arrivedOrder.orderNo)

                thisFrmAnnouncement = New frmAnnouncement
                thisFrmAnnouncement.TopMost = True
                thisFrmAnnouncement.setAnnouncement(thisSystemMessage, arrivedOrder.orderTime)

                ' The announcement is shown through `BeginInvoke`, like the done-notification
                ' popup.
                BeginInvoke(New showPopUpWindowDelegate(AddressOf showPopUpWindow), New Object() {thisFrmAnnouncement})
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "processOrderSystemMessage", ex, "", "", True)
        End Try

    End Sub

#End Region

#Region "   Order Sending ..."

    ''' <summary>
    ''' Builds a new `Order` from the stop-limit fields, sets `orderType` to 2, and returns
    ''' `sendOrder`'s result. If an exception is logged, the function ends without `Return` and
    ''' gives the Boolean default, `False`.
    ''' </summary>
    Private Function sendStopLimitOrder(ByVal slo As StopLimitOrder, ByVal inputSource As String) As Boolean

        Try
            Dim newOrder As New Order
            newOrder.futuresType = slo.futuresType
            newOrder.accountNo = slo.account
            newOrder.contractCode = slo.orderContract
            newOrder.buy = slo.orderBuySell
            newOrder.price = slo.orderPrice
            newOrder.orderQuantity = slo.orderQuantity
            newOrder.orderType = 2
            Return sendOrder(False, newOrder, inputSource)
        Catch ex As Exception
            writeErrorLog("frmMain", "sendStopLimitOrder", ex, "", "", True)
        End Try

    End Function

#End Region

End Class
