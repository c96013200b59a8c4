Public Class Tick
    Public contract As String = ""
    Public bid As Double = 0.0R
    Public ask As Double = 0.0R
    Public last As Double = 0.0R
    Public volume As Int16 = 0
    Public totalVolume As Integer = 0
    Public canAdd As Boolean = False
    Public doneTime As DateTime = Now()
    Public Overrides Function ToString() As String
        Dim sb As New System.Text.StringBuilder
        ' The HH format is the 24-hour clock, so 13:05 prints as 13:05, and "#" rounds prices and
        ' prints zero as an empty field.
        sb.Append(Format(doneTime, "HH:mm"))
        sb.Append(",")
        sb.Append(Format(bid, "#"))
        sb.Append(",")
        sb.Append(Format(ask, "#"))
        sb.Append(",")
        sb.Append(Format(last, "#"))
        sb.Append(",")
        ' The second comma leaves an empty field before volume.
        sb.Append(",")
        sb.Append(volume)
        Dim s As String = sb.ToString
        sb = Nothing
        Return s
    End Function
End Class
