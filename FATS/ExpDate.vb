''' <summary>
''' Plain data holder pairing a year-month string with numeric year, month and day parts and a Date
''' value, with no logic.
''' </summary>
Public Class ExpDate
    Public yearMonth As String
    Public year As Long
    Public month As Long
    Public day As Long
    Public exDate As Date
End Class
