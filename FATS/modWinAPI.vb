' Plays sound files through winmm, either with PlaySound by file name or with an MCI play command
' built from the file's short path.
Imports System.Runtime.InteropServices

Module modWinAPI
    Public Const SND_FILENAME As Integer = &H20000
    Public Const SND_ASYNC As Integer = 1

    Public Declare Auto Sub PlaySound Lib "winmm.dll" Alias "PlaySound" _
        (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef filename As String, _
        ByVal hmodule As IntPtr, _
        ByVal dword As Integer)

    Private Const MAX_PATH As Long = 260

    Private Declare Ansi Function mciSendString Lib "winmm.dll" _
        Alias "mciSendStringA" _
        (ByVal lpstrCommand As String, _
        ByVal lpstrReturnString As String, _
        ByVal uReturnLength As Integer, _
        ByVal hwndCallback As IntPtr) _
        As Integer

    Public Declare Unicode Function GetShortPathName Lib "kernel32.dll" Alias "GetShortPathNameW" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpszLongPath As String, ByVal lpszShortPath As System.Text.StringBuilder, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' Returns True once PlaySound comes back without an exception, since the declaration reads no
    ''' native result; SND_ASYNC lets the call return while the sound plays. On an exception the
    ''' error is logged and the function ends with the default False.
    ''' </summary>
    Public Function playSoundFile(ByVal filename As String) As Boolean
        Try
            PlaySound(filename, IntPtr.Zero, SND_FILENAME Or SND_ASYNC)
            Return True
        Catch e As Exception
            writeErrorLog("modWinAPI", "PlaySound", e, filename, "", False)
        End Try
    End Function
    Private Function getShortFileName(sFileName As String) As String
        Dim conciseString As System.Text.StringBuilder
        Dim size As Integer
        Dim shortPath As String
        conciseString = New System.Text.StringBuilder(sFileName.Length)
        size = GetShortPathName(sFileName, conciseString, conciseString.Capacity)
        ' The buffer starts at the long path's length. When that is too small, GetShortPathName
        ' returns the size it needs, including the terminating null, so the buffer is grown and
        ' the call repeated; otherwise it returns the copied length.
        If size >= conciseString.Capacity Then
            conciseString.Capacity = size + 1
            size = GetShortPathName(sFileName, conciseString, conciseString.Capacity)
        End If

        shortPath = conciseString.ToString()
        Return shortPath
    End Function
    Public Sub playSoundFile2(ByVal filename As String)
        Dim cmd As String
        Dim aliasName As String
        cmd = "play " & getShortFileName(filename)
        aliasName = "" ' An empty alias: Mono cannot marshal Nothing as a ByVal String.
        mciSendString(cmd, aliasName, 0, IntPtr.Zero)
    End Sub
End Module
