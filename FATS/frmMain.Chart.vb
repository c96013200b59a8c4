Option Strict Off
Option Explicit On

' frmMain's chart tab: chartRedraw, the indicators it computes and the tab's handlers.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Chart drawing"
    ' Draws the contract's minute candles (history and the forming minute), the three moving
    ' averages when on, and RSI or MACD below; zoom keeps the last candles only.
    Private Sub chartRedraw(ByVal contract As String)
        ' The chart is cleared before any check, so a missing contract, missing data or zero
        ' candles leaves an empty chart rather than the previous drawing.
        Try
            AxTChart.Clear()
            If IsNothing(chartDataAllMinute) OrElse IsNothing(contract) Then Exit Sub
            Dim candles As New List(Of Candle)
            ' chartDataAllMinute holds flushed candles for every contract. Filtering keeps their
            ' stored order, which chartAddTick builds by appending each minute as it closes.
            For Each c As Candle In chartDataAllMinute
                If c.contract = contract Then candles.Add(c)
            Next
            If isObjectContainedInCollection(chartDataCurrentMinute, contract) Then
                Dim current As Candle = CType(chartDataCurrentMinute(contract), Candle)
                ' An open above 0 is how chartAddTick marks a forming minute that has already had
                ' a price. Without this test, an empty or just-reset candle would be drawn as a
                ' zero bar.
                If current.open > 0 Then candles.Add(current)
            End If
            Dim n As Integer = candles.Count
            If n = 0 Then Exit Sub

            Dim o(n - 1) As Double, h(n - 1) As Double, l(n - 1) As Double, cl(n - 1) As Double
            For i As Integer = 0 To n - 1
                o(i) = candles(i).open : h(i) = candles(i).high : l(i) = candles(i).low : cl(i) = candles(i).close
            Next
            ' This is the index of the first candle shown. The count shown is n / 2^zoom, but
            ' never fewer than min(10, n). For example, n = 100 at zoom 2 gives max(10, 25) = 25,
            ' so first = 75. At zoom 5 it gives max(10, 3.125) = 10, so first = 90. With n = 6 the
            ' floor is 6, so first = 0.
            Dim first As Integer = n - CInt(Math.Max(Math.Min(10, n), n / 2 ^ chartZoomValue))

            ' Every series is computed on the full history and then cut at the same first index,
            ' so indicator points stay aligned with their candles. Leading NaNs drop out when the
            ' chart is zoomed. The last argument is True only for candlestick style 1.
            AxTChart.AddCandles(chartTail(o, first), chartTail(h, first), chartTail(l, first), chartTail(cl, first), chartCandleStyle = 1)
            If chartMAShow Then
                Dim colours() As Color = {Color.Blue, Color.Green, Color.FromArgb(192, 0, 192)}
                For i As Integer = 0 To 2
                    ' Each of the three averages uses its own period from chartMAPeriod. The last
                    ' argument 0 separates these lines from the indicator lines, which are drawn
                    ' with 1.
                    AxTChart.AddLine(chartTail(chartMA(cl, chartMAPeriod(i)), first), colours(i), 0)
                Next
            End If
            ' chartIndicatorNo is 0 for RSI. Any other value draws MACD, whose periods are fixed
            ' and ignore chartRSIPeriod.
            If chartIndicatorNo = 0 Then
                AxTChart.AddLine(chartTail(chartRSI(cl, chartRSIPeriod), first), Color.Blue, 1)
            Else
                Dim macd()() As Double = chartMACD(cl)
                AxTChart.AddLine(chartTail(macd(0), first), Color.Blue, 1)
                AxTChart.AddLine(chartTail(macd(1), first), Color.Red, 1)
            End If
        Catch ex As Exception
            ' The error is logged and not rethrown, so the chart may be left cleared or only
            ' partly drawn.
            writeErrorLog("frmMain", "chartRedraw", ex, contract, "", False)
        End Try
    End Sub

    Private Shared Function chartTail(ByVal values() As Double, ByVal first As Integer) As Double()
        ' The result holds values(first) through the end. With first = 0 it is a full copy. With
        ' first = values.Length the array is empty; a larger first would fail.
        Dim r(values.Length - first - 1) As Double
        Array.Copy(values, first, r, 0, r.Length)
        Return r
    End Function

    ' Simple moving average; NaN until period values exist.
    Public Shared Function chartMA(ByVal values() As Double, ByVal period As Integer) As Double()
        Dim r(values.Length - 1) As Double
        Dim sum As Double = 0
        For i As Integer = 0 To values.Length - 1
            sum += values(i)
            ' A running sum drops the value that leaves the window. For 1, 2, 3, 4 with period 2,
            ' the results are NaN, 1.5, 2.5, 3.5.
            If i >= period Then sum -= values(i - period)
            r(i) = If(i >= period - 1, sum / period, Double.NaN)
        Next
        Return r
    End Function

    ' Exponential average (factor 2 / (period + 1)) from the first value on, seeded with the
    ' simple average of the first period values; NaN before.
    Public Shared Function chartEMA(ByVal values() As Double, ByVal period As Integer) As Double()
        Dim r(values.Length - 1) As Double
        Dim start As Integer = 0
        ' Leading NaNs are skipped so this also works on the MACD line, which is NaN until the
        ' 26-period average exists.
        While start < values.Length AndAlso Double.IsNaN(values(start))
            start += 1
        End While
        Dim sum As Double = 0
        For i As Integer = 0 To values.Length - 1
            r(i) = Double.NaN
            If i < start Then Continue For
            ' The first period - 1 values are only summed. The value at start + period - 1
            ' completes the seed average, and later values apply the factor. For 2, 4, 6, 8 with
            ' period 3, the results are NaN, NaN, 4, then 4 + (8 - 4) × 2 / 4 = 6.
            If i < start + period - 1 Then
                sum += values(i)
            ElseIf i = start + period - 1 Then
                r(i) = (sum + values(i)) / period
            Else
                r(i) = r(i - 1) + (values(i) - r(i - 1)) * 2 / (period + 1)
            End If
        Next
        Return r
    End Function

    ' Wilder's RSI: average gain and loss of the first period changes, then smoothed by
    ' (period - 1) / period; 100 when there is no loss. NaN for the first period closes.
    Public Shared Function chartRSI(ByVal closes() As Double, ByVal period As Integer) As Double()
        Dim r(closes.Length - 1) As Double
        Dim gain As Double = 0, loss As Double = 0
        For i As Integer = 0 To closes.Length - 1
            r(i) = Double.NaN
            If i = 0 Then Continue For
            Dim change As Double = closes(i) - closes(i - 1)
            Dim g As Double = Math.Max(change, 0), lo As Double = Math.Max(-change, 0)
            ' During the first period changes, each gain or loss is divided by period, so the
            ' running totals become the plain averages by i = period. No value is produced before
            ' that point.
            If i <= period Then
                gain += g / period : loss += lo / period
                If i < period Then Continue For
            Else
                gain = (gain * (period - 1) + g) / period : loss = (loss * (period - 1) + lo) / period
            End If
            ' The loss = 0 test comes first, so a flat series gives 100 instead of dividing by
            ' zero. For closes 10, 11, 10.5, 12 with period 2: at i = 2, gain is 0.5 and loss is
            ' 0.25, giving 66.67; at i = 3, gain is 1.0 and loss is 0.125, giving 88.89.
            r(i) = If(loss = 0, 100, 100 - 100 / (1 + gain / loss))
        Next
        Return r
    End Function

    ' MACD 12/26/9: {EMA12 - EMA26, its EMA9 (signal)}.
    Public Shared Function chartMACD(ByVal closes() As Double) As Double()()
        Dim fast() As Double = chartEMA(closes, 12), slow() As Double = chartEMA(closes, 26)
        Dim macd(closes.Length - 1) As Double
        For i As Integer = 0 To closes.Length - 1
            ' The fast average starts at index 11 and the slow one at 25, so this difference is
            ' NaN before index 25. With fewer than 26 closes, every point is NaN.
            macd(i) = fast(i) - slow(i)
        Next
        ' The signal skips the NaN head of the MACD line and is first defined at index 33.
        Return New Double()() {macd, chartEMA(macd, 9)}
    End Function

    ' A feed's last price goes into the contract's forming minute candle; the candle is flushed
    ' to chartDataAllMinute when a new minute starts (as recoverChartMinutesData does).
    Private Sub chartAddTick(ByVal contract As String, ByVal value As String)
        Try
            ' Ticks are dropped for contracts that have no forming candle in
            ' chartDataCurrentMinute, and for non-numeric prices.
            If Not isObjectContainedInCollection(chartDataCurrentMinute, contract) OrElse Not IsNumeric(value) Then Exit Sub
            Dim price As Double = CDbl(value)
            Dim c As Candle = CType(chartDataCurrentMinute(contract), Candle)
            Dim t As DateTime = Now
            ' The minute comes from the local clock, not from the feed. A minute with no ticks
            ' produces no candle.
            Dim minute As New DateTime(t.Year, t.Month, t.Day, t.Hour, t.Minute, 0)
            ' A minute later than the one stamped when the candle opened closes that candle. A
            ' copy is stored because c stays in the collection and is reset for the new minute.
            If c.open > 0 AndAlso minute > c.lastFlushedTimeDate Then
                Dim flushed As New Candle(contract)
                flushed.open = c.open : flushed.high = c.high : flushed.low = c.low : flushed.close = c.close
                flushed.totalVolume = c.totalVolume : flushed.timeDate = c.timeDate : flushed.lastFlushedTimeDate = c.lastFlushedTimeDate
                chartDataAllMinute.Add(flushed)
                c.resetCandle()
            End If
            ' The first tick after a reset opens the candle and stamps its minute. For ticks at
            ' 10:00:15 (100), 10:00:40 (101) and 10:01:05 (99), the third tick flushes O100 H101
            ' L100 C101 and then opens 99 at 10:01.
            If c.open <= 0 Then c.open = price : c.lastFlushedTimeDate = minute
            ' A high or low of 0 is treated as unset, so the first price always replaces it.
            If c.high = 0 OrElse c.high < price Then c.high = price
            If c.low = 0 OrElse c.low > price Then c.low = price
            c.close = price
            c.timeDate = t
            ' Every tick of the displayed contract triggers a full redraw, but only while the
            ' real-time chart is enabled.
            If enabledRealTimeChart AndAlso contract = chartCurrentContract Then chartRedraw(contract)
        Catch ex As Exception
            writeErrorLog("frmMain", "chartAddTick", ex, contract, value, False)
        End Try
    End Sub

    ' A period box's value when it is a whole number above 0; otherwise the message, and 0.
    Private Function chartPeriodOf(ByVal txt As TextBox) As Integer
        ' The "." test rejects decimals such as 5.0, and CDbl > 0 rejects 0 and negative values. A
        ' value too large for Integer throws from CInt, and the calling handler's Try logs it.
        If IsNumeric(txt.Text) AndAlso Not txt.Text.Contains(".") AndAlso CDbl(txt.Text) > 0 Then Return CInt(txt.Text)
        MessageBox.Show(langString(1010), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        txt.Focus()
        txt.SelectAll()
        ' Returning 0 tells callers the warning has already been shown and nothing should be
        ' stored.
        Return 0
    End Function

    ' The designer's and Load's settings of the controls neither save nor draw.
    Private Sub chartSaveAndRedraw()
        If Not FrmMain_Load_Finish Then Exit Sub
        saveChartSettings()
        chartRedraw(chartCurrentContract)
    End Sub
#End Region

#Region "Chart handlers"
    Private Sub cboChart_Contract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChart_Contract.SelectedIndexChanged
        Try
            chartCurrentContract = CStr(cboChart_Contract.SelectedItem)
            chartRedraw(chartCurrentContract)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboChart_Contract_SelectedIndexChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub lstChart_Choice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstChart_Choice.SelectedIndexChanged
        Try
            ' Only one group box is shown at a time. An index outside 0 to 2 hides all three.
            gpBoxChart_Type.Visible = (lstChart_Choice.SelectedIndex = 0)
            gpBoxChart_Indicator.Visible = (lstChart_Choice.SelectedIndex = 1)
            gpBoxChart_MA.Visible = (lstChart_Choice.SelectedIndex = 2)
        Catch ex As Exception
            writeErrorLog("frmMain", "lstChart_Choice_SelectedIndexChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub radioChart_Style_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioChart_Bars.CheckedChanged, radioChart_Candlesticks.CheckedChanged
        Try
            ' CheckedChanged fires for both the button being unchecked and the one being checked.
            ' This guard keeps it to one save and redraw per switch.
            If Not CType(sender, RadioButton).Checked Then Exit Sub
            chartCandleStyle = If(radioChart_Candlesticks.Checked, 1S, 0S)
            chartSaveAndRedraw()
        Catch ex As Exception
            writeErrorLog("frmMain", "radioChart_Style_CheckedChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub radioChart_Indicator_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioChart_RSI.CheckedChanged, radioChart_MACD.CheckedChanged
        Try
            If Not CType(sender, RadioButton).Checked Then Exit Sub
            chartIndicatorNo = If(radioChart_MACD.Checked, 1S, 0S)
            ' The period box, scroll bar and set button only affect RSI, so they are disabled
            ' while MACD is chosen.
            txtChart_Period.Enabled = radioChart_RSI.Checked
            VScrollBarChart_Period.Enabled = radioChart_RSI.Checked
            btnChart_RSISet.Enabled = radioChart_RSI.Checked
            chartSaveAndRedraw()
        Catch ex As Exception
            writeErrorLog("frmMain", "radioChart_Indicator_CheckedChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub chkChart_MA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChart_MA.CheckedChanged
        Try
            chartMAShow = chkChart_MA.Checked
            For Each c As Control In New Control() {txtChart_MA1, txtChart_MA2, txtChart_MA3, VScrollBarChart_MA1, VScrollBarChart_MA2, VScrollBarChart_MA3, btnChart_MASet}
                c.Enabled = chartMAShow
            Next
            chartSaveAndRedraw()
        Catch ex As Exception
            writeErrorLog("frmMain", "chkChart_MA_CheckedChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnChart_RSISet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChart_RSISet.Click
        Try
            Dim period As Integer = chartPeriodOf(txtChart_Period)
            ' 0 means chartPeriodOf has already warned the user and moved focus to the box.
            If period = 0 Then Exit Sub
            chartRSIPeriod = period
            chartSaveAndRedraw()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnChart_RSISet_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnChart_MASet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChart_MASet.Click
        Try
            Dim boxes() As TextBox = {txtChart_MA1, txtChart_MA2, txtChart_MA3}
            Dim periods(2) As Integer
            For i As Integer = 0 To 2
                periods(i) = chartPeriodOf(boxes(i))
                ' All three boxes are checked before any value is stored, so one bad box leaves
                ' every MA period unchanged.
                If periods(i) = 0 Then Exit Sub
            Next
            ' chartMAPeriod is overwritten in place and must hold at least three entries.
            periods.CopyTo(chartMAPeriod, 0)
            chartSaveAndRedraw()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnChart_MASet_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnChart_Zoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChart_ZoomIn.Click, btnChart_ZoomOut.Click, btnChart_NormalView.Click
        Try
            If sender Is btnChart_ZoomIn Then
                ' Zoom-in has no upper limit here. chartRedraw still shows at least min(10, n)
                ' candles. Zoom calls chartRedraw directly, not chartSaveAndRedraw, so it also
                ' redraws before Load has finished.
                chartZoomValue += 1
            ElseIf sender Is btnChart_ZoomOut Then
                chartZoomValue = Math.Max(0, chartZoomValue - 1)
            Else
                chartZoomValue = 0
            End If
            chartRedraw(chartCurrentContract)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnChart_Zoom_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub chkChart_Line_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChart_Line.CheckedChanged
        Try
            chartPenIsEnabled = chkChart_Line.Checked
            AxTChart.PenEnabled = chartPenIsEnabled
        Catch ex As Exception
            writeErrorLog("frmMain", "chkChart_Line_CheckedChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnChart_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChart_Clear.Click
        Try
            AxTChart.ClearLines()
            ' Unchecking the box turns the pen off through chkChart_Line_CheckedChanged, but only
            ' if the box was checked, since no event fires otherwise.
            chkChart_Line.Checked = False
            chartRedraw(chartCurrentContract)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnChart_Clear_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtChart_Period_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChart_Period.KeyPress, txtChart_MA1.KeyPress, txtChart_MA2.KeyPress, txtChart_MA3.KeyPress
        Try
            ' The RSI period box and the three MA boxes share this handler with the same
            ' arguments.
            advancedUpdateTextBoxwWithPlusMinus(CType(sender, TextBox), e, 1, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "txtChart_Period_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub txtChart_Period_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChart_Period.TextChanged, txtChart_MA1.TextChanged, txtChart_MA2.TextChanged, txtChart_MA3.TextChanged
    End Sub

    Private Sub VScrollBarChart_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarChart_Period.Scroll, VScrollBarChart_MA1.Scroll, VScrollBarChart_MA2.Scroll, VScrollBarChart_MA3.Scroll
        Try
            ' Each MA scroll bar is mapped to its own text box. Any other sender, which here is
            ' only VScrollBarChart_Period, falls back to txtChart_Period.
            Dim txt As TextBox = If(sender Is VScrollBarChart_MA1, txtChart_MA1, If(sender Is VScrollBarChart_MA2, txtChart_MA2, If(sender Is VScrollBarChart_MA3, txtChart_MA3, txtChart_Period)))
            updateTextBoxByScrollBar(txt, CType(sender, VScrollBar), e, 21, 1)
        Catch ex As Exception
            writeErrorLog("frmMain", "VScrollBarChart_Scroll", ex, "", "", False)
        End Try
    End Sub
#End Region
End Class
