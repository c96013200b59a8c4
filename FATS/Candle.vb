' Mutable price bar for one contract holding open, high, low, close, volume and time, plus
' turnover and tick fields.
Option Strict Off
Option Explicit On
Public Class Candle

    Public contract As String
    Public open As Double
    Public high As Double
    Public low As Double
    Public close As Double
    Public totalVolume As Long
    Public timeDate As DateTime
    Public lastFlushedTimeDate As DateTime
    Public volume As Long = -1

    Public currentClose As Double
    Public previousTurnover As Long = -1

    Public addNewTick As Boolean

    Public Sub New(ByVal n As String)
        contract = n
        timeDate = New DateTime
        ' lastFlushedTimeDate starts at DateTime.MinValue, earlier than any real time.
        lastFlushedTimeDate = DateTime.MinValue
    End Sub

    ''' <summary>
    ''' Only open, high, low and totalVolume are cleared, with open set to -1; close, currentClose,
    ''' volume and the times are kept.
    ''' </summary>
    Public Sub resetCandle()
        open = -1
        high = 0
        low = 0
        totalVolume = 0
    End Sub

    Public Overrides Function ToString() As String
        Dim bs As System.Text.StringBuilder = New System.Text.StringBuilder
        bs.Append(" O: ")
        bs.Append(open)
        bs.Append(" C: ")
        bs.Append(close)
        bs.Append(" H: ")
        bs.Append(high)
        bs.Append(" L: ")
        bs.Append(low)
        bs.Append(" T: ")
        bs.Append(timeDate.ToString)
        Return bs.ToString
    End Function
End Class
