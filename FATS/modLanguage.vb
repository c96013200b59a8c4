Option Strict Off
Option Explicit On

Module modLanguage

    ''' <summary>
    ''' Every caption and message, by index: langString(i). Filled by loadLanguage.
    ''' </summary>
    Public langString As New List(Of String)

    ''' <summary>
    ''' Fills langString from language&lt;n&gt;.txt beside FATS.exe (0 English, 1 Traditional Chinese,
    ''' 2 Simplified Chinese), or from the English language0.txt when that language is not shipped.
    ''' Each line is "index=text"; indexes not in the file read as "".
    ''' </summary>
    Public Sub loadLanguage(ByVal language As Integer)
        Try
            Dim fileName As String = Application.StartupPath & "\" & "language" & language & ".txt"
            If Not System.IO.File.Exists(fileName) Then fileName = Application.StartupPath & "\" & "language0.txt"

            langString.Clear()
            For Each line As String In System.IO.File.ReadAllLines(fileName, System.Text.Encoding.UTF8)
                Dim pos As Integer = line.IndexOf("=")
                If pos > 0 Then
                    Dim index As Integer = CInt(line.Substring(0, pos))
                    While langString.Count <= index
                        langString.Add("")
                    End While
                    langString(index) = line.Substring(pos + 1)
                End If
            Next
        Catch ex As Exception
            writeErrorLog("modLanguage", "loadLanguage", ex, "", "", False)
        End Try
    End Sub

End Module
