' Loads key=value lines from a text file into a hashtable for lookup, and loadFile must run before
' getValue or keyCount see any entries.
Imports System.IO
Public Class ConfigFile
    Protected fileName As String
    Protected keyValuesPair As Hashtable

#Region "Constructor"
    Public Sub New()
        Me.New("config.txt")
    End Sub

    Public Sub New(ByVal fileName As String)
        Me.fileName = fileName
        keyValuesPair = New Hashtable(20)
    End Sub
#End Region

    Public Sub loadFile()
        Dim fileReader As StreamReader = New StreamReader(fileName)
        Dim line As String = fileReader.ReadLine
        While Not IsNothing(line)
            ' Lines starting with "#" or with the two-character marker, and blank lines, are
            ' skipped.
            If Not (line.StartsWith("#") Or line.StartsWith("\'") Or Trim(line).Length = 0) Then
                Try
                    ' Only the first two pieces are kept, so "a=b=c" stores "b". A line with no
                    ' "=" or a repeated key throws and is skipped, so the first value for a key
                    ' wins.
                    Dim splittedLine() As String = Split(Trim(line), "=")
                    keyValuesPair.Add(Trim(splittedLine(0)), Trim(splittedLine(1)))
                Catch ex As Exception

                End Try
            End If

            line = fileReader.ReadLine
        End While

        fileReader.Close()
        fileReader = Nothing
    End Sub

    Public Function getValue(ByRef key As String) As String
        Return keyValuesPair.Item(key)
    End Function

    Public Function keyCount() As Integer
        Return keyValuesPair.Count
    End Function

End Class
