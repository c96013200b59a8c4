' Reads key=value lines from a text file, config.txt in the current directory by default, into a
' case-sensitive Hashtable; loadFile must run before getValue or keyCount see any entries.
Option Strict Off
Option Explicit On
Public Class ConfigFile
    Protected fileName As String
    Protected keyValuesPair As Hashtable

    Public Sub New()
        MyClass.New("config.txt")
    End Sub

    Public Sub New(ByVal fileName As String)
        Me.fileName = fileName
        keyValuesPair = New Hashtable(20)
    End Sub

    Public Sub loadFile()
        Dim line As String
        Dim keys() As String
        Dim sr As System.IO.StreamReader

        sr = New System.IO.StreamReader(fileName)
        line = sr.ReadLine

        While Not IsNothing(line)
            If Not (line.StartsWith("#") Or line.StartsWith("\'") Or Trim(line).Length = 0) Then
                Try
                    ' Only the text between the first and second = becomes the value; a line
                    ' without = or a repeated key throws and is skipped, so the first occurrence
                    ' of a key wins.
                    keys = Split(Trim(line), "=", -1, CompareMethod.Binary)
                    keyValuesPair.Add(Trim(keys(0)), Trim(keys(1)))
                Catch thrown As Exception
                End Try
            End If
            line = sr.ReadLine
        End While

        sr.Close()
        sr = Nothing

    End Sub

    Public Function getValue(ByRef key As String) As String
        ' A missing key returns Nothing.
        getValue = keyValuesPair(key)
    End Function

    Public Function keyCount() As Integer
        keyCount = keyValuesPair.Count
    End Function

End Class
