''' <summary>
''' Stores integer process ids as named values under a fixed LocalMachine registry key and lists
''' other running processes by name. writeProcessIDToRegistry creates the key chain first, then
''' opens it for writing. getProcessIDFromRegistry opens it read-only and yields 0 when the key is
''' missing.
''' </summary>
Module modProcess
    ''' <summary>
    ''' Creates the parent key and then its child only if they are missing; each handle is closed
    ''' before the next key is opened.
    ''' </summary>
    Private Sub createRegistryKey()
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Cyrirel Securities")
        If IsNothing(regkey) Then
            regkey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Cyrirel Securities")
        End If
        regkey.Close()
        regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Cyrirel Securities\FATS.NET")
        If IsNothing(regkey) Then
            regkey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Cyrirel Securities\FATS.NET")
        End If
        regkey.Close()
    End Sub
    Public Sub writeProcessIDToRegistry(ByVal key As String, ByVal id As Integer)
        createRegistryKey()
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Cyrirel Securities\FATS.NET", True)
        regkey.SetValue(key, id)
        regkey.Close()
    End Sub
    Public Function getProcessIDFromRegistry(ByVal key As String) As Integer
        ' If the key is missing, the function exits and returns 0, and an absent value also
        ' converts to 0.
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Cyrirel Securities\FATS.NET", False)
        If IsNothing(regkey) Then Exit Function
        getProcessIDFromRegistry = regkey.GetValue(key)
        regkey.Close()
    End Function
    Public Function getProcessList(ByVal processName() As String) As Collection
        Dim tmpColl As New Collection
        Dim currentProc As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess
        Try
            For count As Integer = 0 To processName.Length - 1
                Dim localByName() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(processName(count))
                If localByName.Length > 0 Then
                    For iCount As Integer = 0 To localByName.Length - 1
                        ' The calling process is skipped so that it does not count itself.
                        If localByName(iCount).Id <> currentProc.Id Then
                            tmpColl.Add(localByName(iCount))
                        End If
                    Next
                End If
            Next
            getProcessList = tmpColl
        Catch ex As Exception
            getProcessList = New Collection
        End Try
    End Function
End Module
