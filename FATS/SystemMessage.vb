''' <summary>
''' Holds one message text and its time, both stored as plain strings with no checks.
''' </summary>
Public Class SystemMessage

    Public message As String
    Public messageTime As String
End Class
