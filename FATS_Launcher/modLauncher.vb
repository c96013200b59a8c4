Module modLauncher
    ' The launcher's start: frmCloseProcess first (it closes at once when no FATS process runs),
    ' then frmLauncher, which updates and starts FATS.exe.
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmCloseProcess)
        Application.Run(New frmLauncher)
    End Sub
End Module
