Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports FATS

' The foreign futures side through frmMain's handlers, against the stand-ins: the FF price tab,
' an FF order, the FF positions and equity.
<Collection("FATS")>
Public Class ForeignTests

    ' Runs a frmMain handler on the UI thread, answering message boxes with Yes and an input box
    ' with inputText; returns the message boxes' texts.
    Private Shared Function run(ByVal handler As String, Optional ByVal inputText As String = Nothing) As String
        ' answer returns Nothing when no message box opened; turning that into an empty string
        ' lets callers compare with "" or search the text without a null check.
        Return If(answer(DialogResult.Yes, Sub() invokeHandler(modFrmMain, handler), inputText), "")
    End Function

    ''' <summary>
    ''' True when some data row (row 0 is skipped) matches every pair in cells. Each pair is a
    ''' column number followed by the exact text expected there, so cells must have an even length.
    ''' </summary>
    Private Shared Function gridHas(ByVal grid As AxVSFlex7N.AxVSFlexGrid, ByVal ParamArray cells() As String) As Boolean
        For r As Integer = 1 To grid.Rows - 1
            Dim ok As Boolean = True
            For i As Integer = 0 To cells.Length - 1 Step 2
                If grid.get_TextMatrix(r, CInt(cells(i))) <> cells(i + 1) Then ok = False
            Next
            If ok Then Return True
        Next
        Return False
    End Function

    Private Shared Sub startFFPrices()
        FatsSession.Open()
        ' The receive-prices handler is clicked only while AllowFFMonitor is False, so a later
        ' test in the same session does not click it a second time.
        If Not AllowFFMonitor Then run("butRecFFPrice_Click")
    End Sub

    <Fact>
    Public Sub MarketPricesShownFromFeed()
        startFFPrices()
        ui(Sub() modFrmMain.cboFF_DefaultMarket.SelectedItem = "SIMEX")
        run("btnFF_ShowDefault_Click")
        ' A contract of the chosen market must be listed, and a contract of another market must
        ' not be.
        Assert.True(uiGet(Function() gridHas(modFrmMain.fgFF_Price, "0", "SIMEX", "1", "CNZ06") AndAlso Not gridHas(modFrmMain.fgFF_Price, "1", "ESZ6")))
        ' Two lines for the same key, under fids 9 and 5. The next assertion expects the fid 5
        ' value in column 3 and the fid 9 value in column 6.
        feed("SIMEXFeeder" & vbTab & "[SIMEX]CNZ06R" & vbTab & "9" & vbTab & "13456", "SIMEXFeeder" & vbTab & "[SIMEX]CNZ06R" & vbTab & "5" & vbTab & "13455")
        Assert.True(waitUntil(Function() gridHas(modFrmMain.fgFF_Price, "1", "CNZ06", "3", "13455", "6", "13456")))
    End Sub

    <Fact>
    Public Sub UserPageSetAndShown()
        startFFPrices()
        ui(Sub() modFrmMain.cboFF_Pages.SelectedIndex = 5)
        ' Page index 5 is saved as definedFFContracts6.txt. The typed list is split on the comma,
        ' trimmed and upper-cased, as the next assertion expects.
        run("btnFF_SetUser_Click", "cnz06, ESZ6")
        Assert.Equal({"CNZ06", "ESZ6"}, userDefinedFFContracts(5).Cast(Of String)().ToArray())
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "DEALER1", "definedFFContracts6.txt")))
        ' Three rows are the header plus the two contracts.
        Assert.True(uiGet(Function() modFrmMain.fgFF_Price.Rows = 3 AndAlso gridHas(modFrmMain.fgFF_Price, "1", "CNZ06") AndAlso gridHas(modFrmMain.fgFF_Price, "1", "ESZ6")))
        ' Back to the default page, so a later test does not start on the user page.
        run("btnFF_ShowDefault_Click")
    End Sub

    ' A buy of 1 ESZ6 for FABC123 at a price of this run through the order panel: listed, filled
    ' with its notification, then in the account's positions and equity.
    <Fact>
    Public Sub OrderPlacedListedFilledAndShownInPositions()
        startFFPrices()
        ui(Sub() modFrmMain.cboFFP_AvgAC.Text = "FABC123")
        run("btnFFP_AvgDisplay_Click")
        Assert.True(uiGet(Function() gridHas(modFrmMain.fgFFP_Equity, "0", "USD")))
        Dim net As Func(Of Integer) = Function() rowNumber(modFrmMain.fgFFP_Position, 1, "ESZ6", 5)
        Dim before As Integer = uiGet(net)
        ' The four order flags are module state shared by every test in the session, so they are
        ' saved here and restored in Finally.
        Dim saved() As Boolean = {orderRequireDoneNotification, orderRequireConfirmation, orderRequireCheckDuplicate, orderRequireCheckDeviation}
        Try
            orderRequireConfirmation = False : orderRequireCheckDuplicate = False : orderRequireCheckDeviation = False
            orderRequireDoneNotification = True
            ' Whole seconds of DateTime ticks, modulo 4000, in quarter steps above 4000: a
            ' remainder of 10 gives 4002.5, and the range is 4000 to 4999.75. A row from an
            ' earlier run is then unlikely to match. The invariant culture keeps the point as the
            ' decimal separator.
            Dim price As String = (4000 + ((DateTime.Now.Ticks \ 10000000) Mod 4000) * 0.25).ToString(Globalization.CultureInfo.InvariantCulture)
            ui(Sub()
                   modFrmMain.txtEnterOrder_ID.Text = "ESZ6"
                   modFrmMain.cboEnterOrder_AC.Text = "FABC123"
                   modFrmMain.txtEnterOrder_Price.Text = price
                   modFrmMain.txtEnterOrder_Quantity.Text = "1"
                   modFrmMain.AxSSTabOrder_NotDoneFF.Tab = 1
               End Sub)
            ' An empty result means no message box opened, which the cleared confirmation and
            ' check flags allow.
            Assert.Equal("", run("btnEnterOrder_Buy_Click"))
            Assert.True(waitUntil(Function() gridHas(modFrmMain.fgOrder_NotDoneFF, "0", "FABC123", "1", "ESZ6", "7", price)))
            feed("PATSFeeder" & vbTab & "[CME]ESZ6R" & vbTab & "6" & vbTab & price)
            ' A feed line at the order's own price fills it, moving it from the not-done grid to
            ' the done grid.
            Assert.True(waitUntil(Function() gridHas(modFrmMain.fgOrder_DoneFF, "1", "ESZ6", "4", price) AndAlso Not gridHas(modFrmMain.fgOrder_NotDoneFF, "1", "ESZ6", "7", price)))
            Assert.True(waitUntil(Function() Application.OpenForms.OfType(Of frmOrderDoneNotification)().Any(Function(f) f.lblAccountDetails.Text = "FABC123" AndAlso f.lblClientNameDetails.Text = "CHAN TAI MAN")))
            ui(Sub() Application.OpenForms.OfType(Of frmOrderDoneNotification)().ToList().ForEach(Sub(f) f.Close()))
            ' Column 5 of the account's ESZ6 position row must rise by exactly the bought quantity
            ' of 1.
            Assert.True(waitUntil(Function() net() = before + 1))
            Assert.True(uiGet(Function() gridHas(modFrmMain.fgFFP_Equity, "0", "USD") AndAlso modFrmMain.fgFFP_Equity.get_TextMatrix(1, 4) <> "0"))
        Finally
            orderRequireDoneNotification = saved(0) : orderRequireConfirmation = saved(1) : orderRequireCheckDuplicate = saved(2) : orderRequireCheckDeviation = saved(3)
        End Try
    End Sub
End Class
