Imports System.Linq
Imports System.Reflection
Imports FATS

' The function keys dialog, F1/F2 in the main window, OCO and automatic OCO, against the stand-ins.
<Collection("FATS")>
Public Class FunctionKeyTests

    Private Shared Sub invoke(ByVal target As Object, ByVal handler As String, ByVal args As EventArgs)
        ' The sender is always Nothing; only the event arguments vary, such as the KeyEventArgs
        ' for F1 and F2.
        invokeHandler(target, handler, Nothing, args)
    End Sub

    ' The dialog, shown without blocking, for its own handlers.
    Private Shared Function openDialog() As frmFunctionKeys
        ' The dialog is created and shown inside uiGet so the form belongs to the UI thread. Show,
        ' unlike ShowDialog, returns at once, so the test can set fields and call handlers while
        ' the dialog is open.
        Return uiGet(Function()
                         Dim f As New frmFunctionKeys
                         f.Show()
                         Return f
                     End Function)
    End Function

    Private Shared Sub quote(ByVal contract As String, ByVal fid As Integer, ByVal price As Integer)
        ' A feed line is service, contract, fid and value, separated by tabs.
        feed("HKFEFeed" & vbTab & contract & vbTab & fid & vbTab & price)
    End Sub

    Private Shared Sub watch(ByVal contract As String)
        ' The contract is added only when it is not yet active, so tests sharing the session do
        ' not add it twice.
        ui(Sub() If IsNothing(ContractInformation.getActiveContract(contract)) Then addMonitorContract(contract))
    End Sub

    ''' <summary>
    ''' Counts matches rather than testing for one, so callers can check that exactly one order was
    ''' sent and not a duplicate.
    ''' </summary>
    Private Shared Function hasOrder(ByVal contract As String, ByVal buy As Integer, ByVal price As Double) As Integer
        Dim n As Integer = 0
        For Each c As Collection In {Order.pendingCollection, Order.outstandingCollection}
            For Each o As Order In c
                If o.contractCode = contract AndAlso o.buy = buy AndAlso o.price = price Then n += 1
            Next
        Next
        Return n
    End Function

    Private Shared Sub setKeys(ByVal contract As String, ByVal priceType As Integer, ByVal adj As Double)
        ' These are module settings read by the F1/F2 handling. The adjustments set the OCO legs:
        ' a fill at 9411 gives a limit leg at 9461 (+50), a stop at 9381 (-30) and a stop order
        ' price of 9376 (a further -5).
        useF1 = True : useF2 = True
        SpFnDefaultContract = contract : SpFnDefaultQuantity = 1 : SpFnDefaultAC = "ABC123"
        SpFnBuyOrderPriceType = priceType : SpFnBuyOrderAdj = adj
        SpFnBuyLimitAdj = 50 : SpFnBuyStopAdj = 30 : SpFnBuyStopLimitAdj = 5
    End Sub

    <Fact>
    Public Sub KeysAreSavedShownAndReloadedAndANegativeAdjustmentIsRefused()
        FatsSession.Open()
        Dim f As frmFunctionKeys = openDialog()
        ui(Sub()
               f.chkBuy_FuncF1.Checked = True
               f.chkBuy_FuncF2.Checked = False
               f.chkSell_FuncF6.Checked = False
               f.txtSetting_ID.Text = "HSIZ6"
               f.txtSetting_Quantity.Text = "3"
               f.cboSetting_AC.Text = "ABC123"
               f.cboBuy_Price.SelectedIndex = 1
               f.txtBuy_MarkUp.Text = "-1"
           End Sub)
        ' A markup of -1 is refused with message 990, and the dialog stays open.
        Assert.Contains(langString(990), answer(DialogResult.OK, Sub() invoke(f, "btnSetting_AllKeys_Click", EventArgs.Empty)))
        Assert.False(f.IsDisposed)
        ui(Sub() f.txtBuy_MarkUp.Text = "2")
        Assert.Null(answer(DialogResult.OK, Sub() invoke(f, "btnSetting_AllKeys_Click", EventArgs.Empty)))
        ' With a markup of 2, no box opens and the dialog closes after saving.
        Assert.True(f.IsDisposed)
        Dim lines() As String = File.ReadAllLines(Path.Combine(Application.StartupPath, "DEALER1", "functionKeys.txt"))
        ' The first line begins with the F1 and F2 flags; its first 11 characters are exactly
        ' "True,False,".
        Assert.Equal("True,False,", lines(0).Substring(0, 11))
        ' The second line starts with the price choice (index 1) and the markup (2).
        Assert.StartsWith("1,2,", lines(1))
        Assert.Equal("HSIZ6,3,ABC123", lines(3))
        ' Refreshes the main form's F1 description from the current settings; the expected text is
        ' message 991.
        ui(Sub() invoke(modFrmMain, "tabHotKeys_Click", EventArgs.Empty))
        Assert.Equal(langString(991), uiGet(Function() modFrmMain.lblFuncKey_F1_Details.Text))

        ' These values are cleared first, so the assertions that follow prove they came back from
        ' functionKeys.txt.
        useF1 = False : SpFnBuyOrderAdj = 0 : SpFnDefaultContract = ""
        loadFunctionKeysSetting()
        Assert.True(useF1)
        Assert.Equal(2.0, SpFnBuyOrderAdj)
        Dim g As frmFunctionKeys = openDialog()
        ' A new dialog fills its boxes from the reloaded settings.
        Assert.Equal("HSIZ6|3|ABC123|2|1", uiGet(Function() g.txtSetting_ID.Text & "|" & g.txtSetting_Quantity.Text & "|" & g.cboSetting_AC.Text & "|" & g.txtBuy_MarkUp.Text & "|" & g.cboBuy_Price.SelectedIndex))
        ui(Sub() g.Close())
    End Sub

    <Fact>
    Public Sub F1SendsABuyAtTheBidPlusTheAdjustment()
        FatsSession.Open()
        setKeys("MHIF7", 0, 2)
        watch("MHIF7")
        quote("MHIF7", 23, 24990)
        ' After these two lines the bid, contractB_P_1, is 24871; the wait below confirms this
        ' before F1 is pressed.
        quote("MHIF7", 18, 24871)
        Assert.True(waitUntil(Function() ContractInformation.getActiveContract("MHIF7").contractB_P_1 = 24871), "bid")
        ui(Sub() invoke(modFrmMain, "frmMain_KeyDown", New KeyEventArgs(Keys.F1)))
        ' Price type 0 with an adjustment of 2 gives a buy at the bid plus 2: 24871 + 2 = 24873,
        ' sent exactly once.
        Assert.True(waitUntil(Function() hasOrder("MHIF7", 1, 24873) = 1), "order")
    End Sub

    <Fact>
    Public Sub F2FillPlacesTheOCOAndTheStopLegGoesWhenTheLimitLegFills()
        FatsSession.Open()
        ' Price type 1 with no adjustment buys at the ask, which fid 23 sets to 9411.
        setKeys("MCHF7", 1, 0)
        watch("MCHF7")
        quote("MCHF7", 11, 9400)
        quote("MCHF7", 18, 9390)
        quote("MCHF7", 23, 9411)
        Assert.True(waitUntil(Function() ContractInformation.getActiveContract("MCHF7").contractA_P_1 = 9411))
        ui(Sub() invoke(modFrmMain, "frmMain_KeyDown", New KeyEventArgs(Keys.F2)))
        Dim mainOCO As OCO = Nothing
        Assert.True(waitUntil(Function()
                                  mainOCO = OCOCollection.Cast(Of OCO)().LastOrDefault(Function(c) c.contract = "MCHF7" AndAlso c.MOPrice = 9411)
                                  ' The wait lasts until the main order of this OCO carries a
                                  ' non-zero reference number.
                                  Return mainOCO IsNot Nothing AndAlso mainOCO.MORefNo <> 0
                              End Function))
        quote("MCHF7", 23, 9411)   ' the main order fills at 9411: sell limit 9461, sell stop 9381 -> 9376
        Dim stopLeg As StopLimitOrder = Nothing
        Assert.True(waitUntil(Function()
                                  ' The stop leg is found by its limit leg's price, 9461, and must
                                  ' have its own reference before its fields are checked.
                                  stopLeg = stopLimitOrdersCollection.Cast(Of StopLimitOrder)().FirstOrDefault(Function(s) s.OCOPrice = 9461 AndAlso s.conditionContract = "MCHF7")
                                  Return stopLeg IsNot Nothing AndAlso stopLeg.OCORefNo <> 0
                              End Function))
        Assert.Equal("F", mainOCO.status)
        Assert.Equal(9381.0, stopLeg.conditionLimitPrice)
        Assert.Equal(9376.0, stopLeg.orderPrice)
        quote("MCHF7", 18, 9461)   ' the limit leg fills; its stop leg is withdrawn
        ' The withdrawn stop leg leaves stopLimitOrdersCollection entirely.
        Assert.True(waitUntil(Function() Not stopLimitOrdersCollection.Cast(Of StopLimitOrder)().Contains(stopLeg)))
    End Sub

    <Fact>
    Public Sub AutomaticOCOFiresOnceOnAFeedLineAndCanBeRemoved()
        FatsSession.Open()
        ui(Sub()
               ' Automatic OCOs on MHIF7 left by an earlier test are removed, so the count below
               ' sees only the two added here.
               For Each c As OCO In autoOCOCollection.Cast(Of OCO)().Where(Function(o) o.contract = "MHIF7").ToList()
                   autoOCOCollection.Remove(c.key)
               Next
           End Sub)
        quote("MHIF7", 11, 25400)
        ' The last price (fid 11) starts at 25400, under the 25500 trigger, so nothing fires while
        ' the entries are set up; the ask is 25630.
        quote("MHIF7", 23, 25630)
        Dim f As frmFunctionKeys = openDialog()
        ui(Sub()
               f.txtSetting_ID.Text = "MHIF7"
               f.txtSetting_Quantity.Text = "1"
               f.cboSetting_AC.Text = "ABC123"
               f.cboBuy_AutomaticOCOPrice.SelectedIndex = 2
               f.txtBuy_AutomaticOCOPrice.Text = "25500"
               f.cboBuy_Price.SelectedIndex = 1
               f.txtBuy_MarkUp.Text = "0"
           End Sub)
        ' Each click adds one automatic OCO, hence two entries.
        For i As Integer = 1 To 2
            answer(DialogResult.Yes, Sub() invoke(f, "btnBuy_AutomaticOCO_Click", EventArgs.Empty))
        Next
        ui(Sub() f.Close())
        Dim autos As List(Of OCO) = autoOCOCollection.Cast(Of OCO)().Where(Function(c) c.contract = "MHIF7").ToList()
        Assert.Equal(2, autos.Count)
        ' The entries are also written to autoOCO.txt in the user folder.
        Assert.Contains("MHIF7,ABC123,AE01,2,1,25500,", File.ReadAllText(Path.Combine(Application.StartupPath, "DEALER1", "autoOCO.txt")))

        ' One is removed through the grid's Remove button.
        ui(Sub()
               invoke(modFrmMain, "tabHotKeys_Click", EventArgs.Empty)
               Dim fg As AxVSFlex7N.AxVSFlexGrid = modFrmMain.fgFuncKey_AutoOCO
               For r As Integer = 1 To fg.Rows - 1
                   ' Selects the row whose first column holds the second entry's key; the
                   ' assertion after Remove checks that this entry is the one that went.
                   If fg.get_TextMatrix(r, 0) = autos(1).key Then fg.Row = r
               Next
           End Sub)
        answer(DialogResult.Yes, Sub() invoke(modFrmMain, "btnFuncKey_RemoveAutoOCO_Click", EventArgs.Empty))
        Assert.False(isObjectContainedInCollection(autoOCOCollection, autos(1).key))

        ' The other fires once when the last price reaches 25500: a buy at the ask, 25630.
        Assert.True(waitUntil(Function() ContractInformation.getActiveContract("MHIF7").contractA_P_1 = 25630))
        ' 25510 passes 25500, so the remaining entry fires a buy at the ask of 25630.
        quote("MHIF7", 11, 25510)
        Assert.True(waitUntil(Function() hasOrder("MHIF7", 1, 25630) = 1))
        quote("MHIF7", 11, 25520)
        ' A second rise past the trigger, then time for any further order to arrive; the count
        ' must still be 1.
        Threading.Thread.Sleep(3000)
        Assert.Equal(1, uiGet(Function() hasOrder("MHIF7", 1, 25630)))
        Assert.False(isObjectContainedInCollection(autoOCOCollection, autos(0).key))
        ' The fired entry leaves autoOCOCollection and appears in OCOCollection under the same key
        ' once its main order has a reference.
        Assert.True(waitUntil(Function() CType(OCOCollection(autos(0).key), OCO).MORefNo <> 0))
    End Sub
End Class
