Imports System.Reflection
Imports FATS

' The chart tab: the indicators chartRedraw computes, its settings kept in chart.txt, and the
' advanced chart's browser window.
<Collection("FATS")>
Public Class ChartTests

    ''' <summary>
    ''' Calls a frmMain handler by name; the settings test makes these calls inside its own ui
    ''' block.
    ''' </summary>
    Private Sub invoke(ByVal name As String)
        invokeHandler(modFrmMain, name)
    End Sub

    <Fact>
    Public Sub MovingAverageRsiAndMacdOfKnownCloses()
        ' With period 3 over 1 to 6, the first two entries are NaN, then each entry averages the
        ' last three closes: (1+2+3)/3 = 2 at index 2 and (4+5+6)/3 = 5 at index 5.
        Dim ma() As Double = frmMain.chartMA(New Double() {1, 2, 3, 4, 5, 6}, 3)
        Assert.True(Double.IsNaN(ma(1)))
        Assert.Equal(2.0, ma(2), 9)
        Assert.Equal(5.0, ma(5), 9)

        ' Period 2, changes +1, -0.5, +1, +0.5: averages 0.5/0.25 (RS 2), then Wilder-smoothed
        ' 0.75/0.125 (RS 6) and 0.625/0.0625 (RS 10).
        Dim rsi() As Double = frmMain.chartRSI(New Double() {10, 11, 10.5, 11.5, 12}, 2)
        Assert.True(Double.IsNaN(rsi(1)))
        Assert.Equal(100 - 100 / 3, rsi(2), 9)
        Assert.Equal(100 - 100 / 7, rsi(3), 9)
        Assert.Equal(100 - 100 / 11, rsi(4), 9)

        ' On a straight line each EMA lags by (period - 1) / 2, so MACD = 12.5 - 5.5 = 7 from the
        ' 26th close on, the signal 7 from the 34th.
        Dim line(39) As Double
        ' The closes run 100, 101, ... 139, a straight line rising by 1 per step.
        For i As Integer = 0 To 39 : line(i) = 100 + i : Next
        Dim macd()() As Double = frmMain.chartMACD(line)
        Assert.True(Double.IsNaN(macd(0)(24)))
        Assert.Equal(7.0, macd(0)(25), 9)
        Assert.True(Double.IsNaN(macd(1)(32)))
        Assert.Equal(7.0, macd(1)(39), 9)
    End Sub

    <Fact>
    Public Sub SettingsSetOnTheTabAreSavedAndReloaded()
        FatsSession.Open()
        ui(Sub()
               modFrmMain.radioChart_Candlesticks.Checked = True
               modFrmMain.radioChart_MACD.Checked = True
               modFrmMain.txtChart_MA1.Text = "3"
               modFrmMain.txtChart_MA2.Text = "8"
               modFrmMain.txtChart_MA3.Text = "30"
               invoke("btnChart_MASet_Click")
               modFrmMain.radioChart_RSI.Checked = True
               modFrmMain.txtChart_Period.Text = "9"
               invoke("btnChart_RSISet_Click")
               modFrmMain.txtChart_Period.Text = "0"
           End Sub)
        ' RSI period 0 is refused with message 1010, and OK dismisses the box; the saved period
        ' stays 9.
        Dim message As String = answer(DialogResult.OK, Sub() invoke("btnChart_RSISet_Click"))
        Assert.Contains(langString(1010), message)

        ' The globals are zeroed before loading, so the values asserted next can only have come
        ' from chart.txt.
        chartCandleStyle = 0 : chartRSIPeriod = 0 : chartMAPeriod(1) = 0
        loadChartSettings()
        Assert.Equal(1S, chartCandleStyle)
        Assert.Equal(0S, chartIndicatorNo)
        Assert.Equal(9, chartRSIPeriod)
        Assert.Equal(New Integer() {3, 8, 30}, chartMAPeriod)
        ' Deletes chart.txt so that these settings do not carry into later tests.
        File.Delete(Path.Combine(Application.StartupPath, "DEALER1", "chart.txt"))
    End Sub

    <Fact>
    Public Sub AdvancedChartOpensOneBrowserWindowWithTheLoginAndKey()
        FatsSession.Open()
        ui(Sub() modFrmMain.tabMain.SelectedTab = modFrmMain.tabChart)
        ' Selecting the chart tab shows the advanced-chart button and panel, and AdvChartWeb(1)
        ' must begin with stubUrl.
        Assert.True(uiGet(Function() modFrmMain.ButAdvFutChart.Visible AndAlso modFrmMain.Label_Panel.Visible))
        Assert.StartsWith(stubUrl, AdvChartWeb(1))

        ui(Sub() invoke("ButAdvFutChart_Click"))
        ' ShellWindows lists the open shell browser windows; after one click there must be exactly
        ' one.
        Dim windows As New SHDocVw.ShellWindows
        Assert.Equal(1, windows.Count)
        ' The expected URL carries the login as id, the key that GetEncryptStr gives for that
        ' login, and src=Charting.
        Dim key As String = modConnector_LF.getInstance().GetEncryptStr("DEALER1")
        For Each ie As SHDocVw.InternetExplorer In windows
            Assert.Equal(AdvChartWeb(1) & "?id=DEALER1&key=" & key & "&src=Charting", ie.Document.url)
        Next
        ' A second click must not open another window, so the count stays 1.
        ui(Sub() invoke("ButAdvFutChart_Click"))
        Assert.Equal(1, windows.Count)
    End Sub
End Class
