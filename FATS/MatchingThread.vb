''' <summary>
''' matchOrder loops forever, sleeping 100 ms each pass, and does no other work.
''' </summary>
Public Class MatchingThread
    Public parentForm As frmMain

    Public Sub matchOrder()
        While (True)
            Threading.Thread.Sleep(100)
        End While
    End Sub
End Class
