Imports System.Reflection
Imports FATS

' The core rules: order messages, their list transitions, quote fields, the saved
' stop-limit and stored orders, the language table and the feed dispatcher.
<Collection("FATS")>
Public Class CoreTests

    ' An LF order message for ABC123, entered by another dealer (no pop-ups).
    Private Shared Function lf(ByVal no As Long, ByVal ref As Long, ByVal qty As Integer, ByVal part As Integer, ByVal status As String) As String
        ' Builds a "|"-joined message: order no, lower-case account, contract, time, buy 1, price
        ' 25000, quantity, partial quantity, blank executed time, the first two letters of status,
        ' AE code, reference no, executed price 0, the last two letters of status, DEALER2, blank,
        ' order type 2, blank message. createOrder rejoins the two status halves, so "DN" and "OG"
        ' read as "DNOG".
        Return String.Join("|", New String() {CStr(no), "abc123", "HSIZ6", "12/15/2026  09:15:02 AM", "1", "25000", CStr(qty), CStr(part), "", _
            Left(status, 2), "AE01", CStr(ref), "0", Right(status, 2), "DEALER2", "", "2", ""})
    End Function

    Private Shared Sub processLF(ByVal ParamArray messages() As String)
        ' processOrderMessage is private, so it is found by reflection with Instance and
        ' NonPublic. Each message goes in on the UI thread with type "L", in the order given,
        ' because later messages depend on the lists that earlier ones built.
        Dim m As MethodInfo = GetType(frmMain).GetMethod("processOrderMessage", BindingFlags.Instance Or BindingFlags.NonPublic)
        ui(Sub()
               For Each s As String In messages
                   m.Invoke(modFrmMain, New Object() {s, "L"})
               Next
           End Sub)
    End Sub

    ''' <summary>
    ''' Tells whether a local order number sits in the given list (PENDING, OUTSTANDING, DONE or
    ''' NEEDAPPROVAL).
    ''' </summary>
    Private Shared Function inList(ByVal list As Integer, ByVal no As Integer) As Boolean
        Return Order.isOrderExist("L", list, no)
    End Function

    <Fact>
    Public Sub CreateOrderReadsLFAndFFFieldsStatusesAndTimes()
        ' In a local message the account is upper-cased, "12/5/2026 9:5:7 PM" becomes "09:05:07
        ' PM" with the date dropped, the two status fields join into "DNOG", and the non-numeric
        ' order type "bad" reads as 2.
        Dim o As Order = Order.createOrder("1001|abc123|HSIZ6|12/5/2026  9:5:7 PM|1|25000.5|3|1|12/05/2026  09:16:10 AM|DN|AE01|1000|25001|OG|DEALER1|X|bad|msg", "L")
        Assert.Equal(New Object() {1001L, "ABC123", "HSIZ6", "09:05:07 PM", 1L, 25000.5, 3L, 1L, "09:16:10 AM", "AE01", 1000L, 25001.0, "DNOG", "DEALER1", "X", 2L, "msg"}, _
                     New Object() {o.orderNo, o.accountNo, o.contractCode, o.orderTime, o.buy, o.price, o.orderQuantity, o.partialQuantity, o.executedTime, o.AECode, o.referenceNo, o.executedPrice, o.status, o.inputBy, o.withdrawnBy, o.orderType, o.message})
        ' A time that does not parse is kept as it was given rather than failing.
        Assert.Equal("not a time", Order.createOrder("1|A|C|not a time|0|1|1|0||OP|AE|1|0|NO|D||2|", "L").orderTime)

        ' In a futures message the reference no equals the order no 2001, month "x" reads as 0,
        ' the code is upper-cased, and "Dec 5 2026 9:15AM" becomes "09:15:00 AM".
        Dim f As Order = Order.createOrder("2001|0|E-mini|ES|x|2026|esz6|OP|1|2|0|6000.25|0|1||Dec 5 2026  9:15AM|Dec 5 2026  10:05PM|m|FABC123|DEALER1||AE01", "F")
        Assert.Equal(New Object() {2001L, 2001L, "E-mini", "ES", 0, 2026, "ESZ6", "OP", 1L, 2L, 0L, 6000.25, 1L, "", "09:15:00 AM", "10:05:00 PM", "m", "FABC123", "DEALER1", "AE01"}, _
                     New Object() {f.orderNo, f.referenceNo, f.contractName, f.contractTradeCode, f.contractMonth, f.contractYear, f.contractCode, f.status, f.buy, f.orderQuantity, f.partialQuantity, f.price, f.orderType, f.executedTime, f.withdrawnRequestTime, f.orderTime, f.message, f.accountNo, f.inputBy, f.AECode})
    End Sub

    <Fact>
    Public Sub AcceptedOrderMovesToOutstandingAndLeavesOnFullFill()
        FatsSession.Open()
        ' OPNO puts the order in the pending list; OSOG then moves it from pending to outstanding.
        processLF(lf(900001, 900001, 5, 0, "OPNO"))
        Assert.True(inList(Order.PENDING, 900001))
        processLF(lf(900001, 900001, 5, 0, "OSOG"))
        Assert.False(inList(Order.PENDING, 900001))
        Assert.True(inList(Order.OUTSTANDING, 900001))
        ' A fill numbered as its parent is ignored; a partial fill keeps the parent, a full one removes it.
        processLF(lf(900001, 900001, 2, 2, "DNOG"), lf(900002, 900001, 2, 2, "DNOG"))
        ' After a fill of 2 out of 5, the parent in the outstanding list shows partial quantity 2,
        ' and the fill itself, 900002, goes to the done list.
        Assert.Equal(2L, Order.getOrderFromCollections("L", "900001", Order.OUTSTANDING).partialQuantity)
        Assert.True(inList(Order.DONE, 900002))
        ' The new fill of 3 plus the earlier 2 reaches the ordered 5, so the parent leaves the
        ' outstanding list.
        processLF(lf(900003, 900001, 3, 3, "DNOG"))
        Assert.False(inList(Order.OUTSTANDING, 900001))
        Assert.True(inList(Order.DONE, 900003))
        ' A partial fill of a pending order moves it to outstanding as OSOG.
        processLF(lf(900011, 900011, 3, 0, "OPNO"), lf(900012, 900011, 1, 1, "DNOG"))
        Assert.False(inList(Order.PENDING, 900011))
        Assert.Equal("OSOG", Order.getOrderFromCollections("L", "900011", Order.OUTSTANDING).status)
    End Sub

    <Fact>
    Public Sub WithdrawnAndRejectedOrdersGoToDone()
        FatsSession.Open()
        ' A withdrawal of 1 out of 4 keeps the parent outstanding; the next one, of 3, brings the
        ' total to 4 and removes it. Each withdrawal record goes to the done list.
        processLF(lf(900021, 900021, 4, 0, "OPNO"), lf(900021, 900021, 4, 0, "OSOG"), lf(900022, 900021, 1, 1, "WDOG"))
        Assert.True(inList(Order.OUTSTANDING, 900021))
        processLF(lf(900023, 900021, 3, 3, "WDOG"))
        Assert.False(inList(Order.OUTSTANDING, 900021))
        Assert.True(inList(Order.DONE, 900022) AndAlso inList(Order.DONE, 900023))
        ' A rejection of a pending order sends it straight to the done list and keeps its RJOG
        ' status.
        processLF(lf(900031, 900031, 1, 0, "OPNO"), lf(900031, 900031, 1, 0, "RJOG"))
        Assert.False(inList(Order.PENDING, 900031))
        Assert.Equal("RJOG", Order.getOrderFromCollections("L", "900031", Order.DONE).status)
    End Sub

    <Fact>
    Public Sub SupervisorApprovalListIsLeftOnAcceptOrReject()
        FatsSession.Open()
        ' isSupervisor is a global: it is set for the test and restored in Finally so that no
        ' other test runs as supervisor.
        Dim wasSupervisor As Boolean = isSupervisor
        isSupervisor = True
        Try
            processLF(lf(900041, 900041, 1, 0, "PANO"), lf(900042, 900042, 1, 0, "PANO"))
            Assert.True(inList(Order.NEEDAPPROVAL, 900041) AndAlso inList(Order.NEEDAPPROVAL, 900042))
            ' Acceptance moves 900041 to the pending list and rejection moves 900042 to the done
            ' list; both leave the approval list.
            processLF(lf(900041, 900041, 1, 0, "OPNO"), lf(900042, 900042, 1, 0, "RJOG"))
            Assert.False(inList(Order.NEEDAPPROVAL, 900041) OrElse inList(Order.NEEDAPPROVAL, 900042))
            Assert.True(inList(Order.PENDING, 900041) AndAlso inList(Order.DONE, 900042))
            ' The testing user's orders go to the pending list, not to approval.
            processLF(lf(900043, 900043, 1, 0, "PANO").Replace("DEALER2", "TESTING1"))
            Assert.True(inList(Order.PENDING, 900043) AndAlso Not inList(Order.NEEDAPPROVAL, 900043))
        Finally
            isSupervisor = wasSupervisor
        End Try
    End Sub

    <Fact>
    Public Sub FeedOrderMessageReachesTheOrderLists()
        FatsSession.Open()
        ' UpdateCallBackInfo is private, so it is called by reflection with the FUTADV connection
        ' id, "FUTADVNET", the account and an LF message; the check then polls with waitUntil
        ' rather than asserting at once.
        Dim m As MethodInfo = GetType(frmMain).GetMethod("UpdateCallBackInfo", BindingFlags.Instance Or BindingFlags.NonPublic)
        ui(Sub() m.Invoke(modFrmMain, New Object() {connIDFUTADV, "FUTADVNET", "ABC123", CShort(1), lf(900051, 900051, 1, 0, "OPNO"), CShort(0), CShort(0), 0}))
        Assert.True(waitUntil(Function() inList(Order.PENDING, 900051)))
    End Sub

    <Fact>
    Public Sub UpdateFieldReadsHKFEFeedAndIndexFeederFields()
        FatsSession.Open()
        ' Local futures fields: 11 sets the last price, 17 turnover, 18 the first bid price ("AO"
        ' reads as 99999), 27 the fifth ask price and 37 its quantity. Field 201 puts the time of
        ' its timestamp in LastUpdateTime, and a later "none" leaves that time at 09:15:02.
        Dim c As New ContractInformation("HSIZ6")
        For Each fv As String() In New String()() {New String() {"11", "25010"}, New String() {"17", "123456789"}, New String() {"18", "AO"}, _
                New String() {"27", "25020"}, New String() {"37", "8"}, New String() {"201", "2026/12/15 09:15:02"}, New String() {"201", "none"}}
            c.updateField(ContractInformation.CONTRACT_TYPE_LOCAL_FUTURES, CInt(fv(0)), fv(1))
        Next
        Assert.Equal(New Object() {25010.0, 123456789, 99999.0, 25020.0, 8.0, "09:15:02"}, _
                     New Object() {c.contractLast, c.contractTurnover, c.contractB_P_1, c.contractA_P_5, c.contractA_Q_5, LastUpdateTime})

        ' Index fields: 1 name, 2 previous close, 3 last, 5 first ask ("AO" again reads as 99999),
        ' 6 weight, 7 status, and 201 the text after the space, "10:00:01", into contractTime.
        Dim i As New ContractInformation("HSI")
        For Each fv As String() In New String()() {New String() {"1", "HSI"}, New String() {"2", "25000"}, New String() {"3", "25100"}, _
                New String() {"5", "AO"}, New String() {"6", "1.5"}, New String() {"7", "T"}, New String() {"201", "x 10:00:01"}}
            i.updateField(ContractInformation.CONTRACT_TYPE_LOCAL_INDEX, CInt(fv(0)), fv(1))
        Next
        Assert.Equal(New Object() {"HSI", 25000.0, 25100.0, 99999.0, 1.5, "T", "10:00:01"}, _
                     New Object() {i.contractName, i.contractPrevClose, i.contractLast, i.contractA_P_1, i.contractWeight, i.contractIndexStatus, i.contractTime})
    End Sub

    <Fact>
    Public Sub StopLimitAndStoredOrdersSurviveSaveAndLoad()
        FatsSession.Open()
        ui(Sub()
               ' The four global collections are replaced for the test and restored in Finally,
               ' then saved again so the files on disk match what other tests use.
               Dim slFile As String = Path.Combine(Application.StartupPath, loginAccount, "stopLimitOrders.txt")
               Dim keptSL As Collection = stopLimitOrdersCollection, keptSO As Collection = storedOrdersCollection
               Dim keptUnique As Collection = stopLimitOrdersCheckUniqueCollection, keptServer As Collection = stopLimitServerOrdersCollection
               Try
                   Dim slo As New StopLimitOrder With {.account = "ABC123", .futuresType = "L", .conditionContract = "HSIF7", .conditionPriceType = 2, .conditionCompare = 1, _
                       .conditionLimitPrice = 30000, .orderContract = "HSIF7", .orderPrice = 30010, .orderQuantity = 2, .orderBuySell = 1, .OCOPrice = 29000, .OCOQuantity = 2, .OCOInputBy = "DEALER1", .OCORefNo = 77}
                   ' Collection From {{item, key}} adds each order under its generateKey, which is
                   ' the key the code looks orders up by.
                   stopLimitOrdersCollection = New Collection From {{slo, slo.generateKey}}
                   saveStopLimitOrders()
                   loadStopLimitOrders()
                   Dim back As StopLimitOrder = stopLimitOrdersCollection(1)
                   Assert.Equal(slo.ToString, back.ToString)
                   ' ToString matches even though OCORefNo comes back as 0, so the reference
                   ' number is not restored from the file.
                   Assert.Equal(0L, back.OCORefNo)
                   ' Loading also refills the uniqueness collection, with one entry for the one
                   ' order.
                   Assert.Equal(1, stopLimitOrdersCheckUniqueCollection.Count)
                   ' Yesterday's list is not loaded.
                   Dim lines() As String = File.ReadAllLines(slFile)
                   ' The first line of the file holds its date as dd-MM-yyyy; setting it to
                   ' yesterday makes the load skip every order.
                   lines(0) = Format(Today.AddDays(-1), "dd-MM-yyyy")
                   File.WriteAllLines(slFile, lines)
                   loadStopLimitOrders()
                   Assert.Equal(0, stopLimitOrdersCollection.Count)

                   Dim so As New StoredOrder With {.account = "XYZ789", .contract = "HHIZ6", .buySell = 0, .price = 9001.5, .quantity = 3}
                   storedOrdersCollection = New Collection From {{so, so.generateKey}}
                   saveStoredOrders()
                   loadStoredOrders()
                   ' After the reload the stored order must be found under the same generateKey it
                   ' was saved with.
                   Assert.Equal(so.ToString, storedOrdersCollection(so.generateKey).ToString)
               Finally
                   stopLimitOrdersCollection = keptSL
                   storedOrdersCollection = keptSO
                   stopLimitOrdersCheckUniqueCollection = keptUnique
                   stopLimitServerOrdersCollection = keptServer
                   saveStopLimitOrders()
                   saveStoredOrders()
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub LanguageTableLoadsWithEnglishFallback()
        FatsSession.Open()
        ' No language 9 is shipped: the English table is read, and indexes not in it read as "".
        loadLanguage(9)
        Assert.Equal("Please enter the contract ID.", langString(6))
        Assert.Equal("This order already exists.", langString(976))
        ' Index 0 has no entry in the table, so it reads as "".
        Assert.Equal("", langString(0))
        ' Reloads the chosen language so that later tests get their own strings.
        loadLanguage(languageChosen)
    End Sub
End Class
