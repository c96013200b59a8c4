Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports FATS

' Order entry, quote display and the order lists through frmMain's handlers, against the stand-ins.
<Collection("FATS")>
Public Class OrderTests

    ' Runs a handler of target on the UI thread, answering its message boxes with result; returns their texts.
    Private Shared Function run(ByVal target As Object, ByVal handler As String, Optional ByVal result As DialogResult = DialogResult.Yes) As String
        ' When answer gives Nothing it becomes an empty string, so a handler that raised no
        ' message box yields "". The pop-up test asserts that after its buy.
        Return If(answer(result, Sub() invokeHandler(target, handler)), "")
    End Function

    ''' <summary>
    ''' Scans the "L" collection of the given kind from index 1 to its count and returns the first
    ''' order with exactly this contract and price, or Nothing. The price is compared as a Double,
    ''' so 8001 matches only an order priced exactly 8001.
    ''' </summary>
    Private Shared Function findOrder(ByVal coll As Integer, ByVal contract As String, ByVal price As Double) As Order
        For i As Integer = 1 To CInt(Order.getCollectionCount("L", coll))
            Dim o As Order = Order.getOrderFromCollections("L", i, coll)
            ' Indices that yield no order are skipped rather than dereferenced.
            If o IsNot Nothing AndAlso o.contractCode = contract AndAlso o.price = price Then Return o
        Next
        Return Nothing
    End Function

    ' Selects the outstanding row of the order (tab 0); False while the grid does not show it.
    Private Shared Function selectRow(ByVal contract As String, ByVal price As String) As Boolean
        ' Row 0 is the header, so the search starts at row 1. Column 1 holds the contract and
        ' column 7 the price, both compared as displayed text, so the price string must match the
        ' grid's own formatting. Setting Row makes the match the current row before the tests
        ' raise the double-click.
        With modFrmMain.fgOrder_NotDone
            For r As Integer = 1 To .Rows - 1
                If .get_TextMatrix(r, 1) = contract AndAlso .get_TextMatrix(r, 7) = price Then .Row = r : Return True
            Next
        End With
        Return False
    End Function

    ''' <summary>
    ''' Opens the session, then on the UI thread clears the confirmation and duplicate-check flags
    ''' and the AO box and fills account ABC123, contract, price and quantity. The quantity is text
    ''' so that an empty value can be entered.
    ''' </summary>
    Private Shared Sub enterOrder(ByVal contract As String, ByVal price As String, ByVal quantity As String)
        FatsSession.Open()
        ui(Sub()
               orderRequireConfirmation = False
               orderRequireCheckDuplicate = False
               modFrmMain.chkEnterOrder_AO.Checked = False
               modFrmMain.cboEnterOrder_AC.Text = "ABC123"
               modFrmMain.txtEnterOrder_ID.Text = contract
               modFrmMain.txtEnterOrder_Price.Text = price
               modFrmMain.txtEnterOrder_Quantity.Text = quantity
           End Sub)
    End Sub

    ''' <summary>
    ''' Each fed line is source, contract, field number and value, joined by tabs. The asserts tie
    ''' field 18 (25005) to column 4 and field 23 (25007) to column 5 of the bid/ask grid's row 0,
    ''' and field 11 (25006) to column 4 of the price grid's row 0.
    ''' </summary>
    <Fact>
    Public Sub CodeBoxAndQuoteRequestShowPriceRowAndBidAsk()
        FatsSession.Open()
        ui(Sub() modFrmMain.txtCode.Text = "HSIF7")
        run(modFrmMain, "btnDisplayContract_Click")
        feed("HKFEFeed" & vbTab & "HSIF7" & vbTab & "18" & vbTab & "25005", "HKFEFeed" & vbTab & "HSIF7" & vbTab & "23" & vbTab & "25007", "HKFEFeed" & vbTab & "HSIF7" & vbTab & "11" & vbTab & "25006")
        Assert.True(waitUntil(Function() modFrmMain.fgBidAndAsk.get_TextMatrix(0, 4) = "25005" AndAlso modFrmMain.fgBidAndAsk.get_TextMatrix(0, 5) = "25007" AndAlso modFrmMain.fgPrice.get_TextMatrix(0, 4) = "25006"))
        ' Displaying copies the code into the order-entry contract box; the quote request then
        ' goes the other way, from that box to txtCode and the current bid/ask contract.
        Assert.Equal("HSIF7", uiGet(Function() modFrmMain.txtEnterOrder_ID.Text))
        ui(Sub() modFrmMain.txtEnterOrder_ID.Text = "HHIZ6")
        run(modFrmMain, "btnQuoteRequest_Click")
        Assert.Equal("HHIZ6", ContractInformation.fgBidAndAskCurrentContract)
        Assert.Equal("HHIZ6", uiGet(Function() modFrmMain.txtCode.Text))
    End Sub

    <Fact>
    Public Sub BuyIsPlacedThenFilledWithNotification()
        enterOrder("MCHF7", "9001", "2")
        ui(Sub() orderRequireDoneNotification = True)
        ' Counted before the buy, so a notification form opened by the fill raises the count.
        Dim before As Integer = orderDoneNotificationFormCollecion.Count
        run(modFrmMain, "btnEnterOrder_Buy_Click")
        Assert.True(waitUntil(Function() findOrder(Order.OUTSTANDING, "MCHF7", 9001) IsNot Nothing))
        Assert.True(waitUntil(Function() modFrmMain.fgOrder_NotDone.Rows > 1))
        ' Field 23 at 9000 lies one below the buy price of 9001; after it the order must leave
        ' OUTSTANDING and appear in DONE.
        feed("HKFEFeed" & vbTab & "MCHF7" & vbTab & "23" & vbTab & "9000")
        Assert.True(waitUntil(Function() findOrder(Order.OUTSTANDING, "MCHF7", 9001) Is Nothing AndAlso findOrder(Order.DONE, "MCHF7", 9001) IsNot Nothing))
        Assert.True(waitUntil(Function() orderDoneNotificationFormCollecion.Count > before))
        Assert.True(uiGet(Function() CInt(modFrmMain.lblOrder_Count.Text) > 0))
    End Sub

    <Fact>
    Public Sub OutstandingOrderIsAmendedThenCancelled()
        enterOrder("HHIF7", "8001", "3")
        run(modFrmMain, "btnEnterOrder_Buy_Click")
        Assert.True(waitUntil(Function() findOrder(Order.OUTSTANDING, "HHIF7", 8001) IsNot Nothing AndAlso modFrmMain.fgOrder_NotDone.Rows > 1))
        ' Double-click the row of the order, change the price, amend.
        Assert.True(waitUntil(Function() selectRow("HHIF7", "8001")))
        run(modFrmMain, "fgOrder_NotDone_DblClick")
        Dim cancel As frmOrderCancel = frmOrderCancel.getInstance
        ' Find also searches nested controls, and the first match is taken; indexing throws if no
        ' such box exists.
        ui(Sub() cancel.Controls.Find("txtPriceDetails", True)(0).Text = "8002")
        run(cancel, "btnAmend_Click")
        ' The amend replaces the 8001 order rather than adding one: the old price must be gone and
        ' 8002 present.
        Assert.True(waitUntil(Function() findOrder(Order.OUTSTANDING, "HHIF7", 8001) Is Nothing AndAlso findOrder(Order.OUTSTANDING, "HHIF7", 8002) IsNot Nothing))
        ' Cancel the amended order.
        Assert.True(waitUntil(Function() selectRow("HHIF7", "8002")))
        run(modFrmMain, "fgOrder_NotDone_DblClick")
        run(frmOrderCancel.getInstance, "btnWithdraw_Click")
        Assert.True(waitUntil(Function() findOrder(Order.OUTSTANDING, "HHIF7", 8002) Is Nothing))
    End Sub

    <Fact>
    Public Sub PullAllWithdrawsEveryOutstandingOrder()
        enterOrder("HSIF7", "20001", "1")
        run(modFrmMain, "btnEnterOrder_Buy_Click")
        ui(Sub() modFrmMain.txtEnterOrder_Price.Text = "20002")
        run(modFrmMain, "btnEnterOrder_Buy_Click")
        Assert.True(waitUntil(Function() findOrder(Order.OUTSTANDING, "HSIF7", 20001) IsNot Nothing AndAlso findOrder(Order.OUTSTANDING, "HSIF7", 20002) IsNot Nothing))
        ' bulkCancelNumber is shared state. It is set to -1 only around the pull-all and restored
        ' in Finally, so later tests see the saved value even if the handler throws.
        Dim saved As Integer = bulkCancelNumber
        Try
            bulkCancelNumber = -1
            ui(Sub() modFrmMain.chkOrder_AC.Checked = False)
            run(modFrmMain, "btnOrder_PullAll_Click")
        Finally
            bulkCancelNumber = saved
        End Try
        ' This counts every outstanding order, not only the two placed here.
        Assert.True(waitUntil(Function() CInt(Order.getCollectionCount("L", Order.OUTSTANDING)) = 0))
    End Sub

    <Fact>
    Public Sub PopUpOrderEntryRefusesWhatTheOrderPanelRefusesAndSendsAGoodOrder()
        enterOrder("MHIF7", "20003", "1")
        ' A quantity above the maximum and a price of 0, as the pop-up and fast trade buttons pass them.
        For Each refused As String() In {New String() {"20003", CStr(defaultQuantityMaximum + 1), langString(11) & CStr(defaultQuantityMaximum)}, New String() {"0", "1", langString(9)}}
            ' Starts True so the assert below proves sendFromFields returned False.
            Dim sent As Boolean = True
            Assert.Contains(refused(2), answer(DialogResult.OK, Sub() sent = frmPopUp_InputOrder.sendFromFields("ABC123", "MHIF7", 1, refused(0), refused(1))))
            Assert.False(sent)
        Next
        run(modFrmMain, "btnPopUp_EnterOrder_Click")
        Dim popUp As Form = uiGet(Function() Application.OpenForms.OfType(Of frmPopUp_InputOrder)().Last())
        ui(Sub()
               popUp.Controls.Find("cboEnterOrder_AC", True)(0).Text = "ABC123"
               popUp.Controls.Find("txtEnterOrder_ID", True)(0).Text = "MHIF7"
               popUp.Controls.Find("txtEnterOrder_Price", True)(0).Text = "20003"
               popUp.Controls.Find("txtEnterOrder_Quantity", True)(0).Text = "1"
           End Sub)
        ' An empty result means the valid buy raised no message box.
        Assert.Equal("", run(popUp, "btnBuy_Click"))
        Assert.True(waitUntil(Function() findOrder(Order.OUTSTANDING, "MHIF7", 20003) IsNot Nothing))
        ui(Sub() popUp.Close())
    End Sub

    <Fact>
    Public Sub EmptyQuantityIsRefused()
        enterOrder("HSIF7", "20005", "")
        ' OK answers the refusal box, whose text must contain langString(10); afterwards no
        ' PENDING order may exist at 20005.
        Dim text As String = run(modFrmMain, "btnEnterOrder_Buy_Click", DialogResult.OK)
        Assert.Contains(langString(10), text)
        Assert.Null(findOrder(Order.PENDING, "HSIF7", 20005))
    End Sub
End Class
