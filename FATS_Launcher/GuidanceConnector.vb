' Probes one web address and records, in shared fields, the first address that answers. Callers
' set wh, address and delay before calling connect. wh is signalled after every attempt, whether
' it succeeds or fails, so a waiter wakes once per probe.
Imports System.Net
Imports System.IO
Imports System.Threading

Public Class GuidanceConnector
    Public Shared addressIsSet As Boolean = False
    Public Shared successGuidanceAddress As String = ""

    Public wh As AutoResetEvent
    Public address As String = ""
    Public delay As Integer = 0


    Public Sub connect()
        Dim client As WebClient
        Dim webStream As Stream
        Dim webReader As StreamReader
        Try
            'Make sure the delay is within acceptable range
            If (delay > 10000) Then
                ' The clamp keeps the sleep between 0 and 10500 ms; for example, a delay of 200
                ' waits 700 ms.
                delay = 10000
            ElseIf (delay < -500) Then
                delay = -500
            End If

            'Wait
            Thread.Sleep(500 + delay)
            client = New WebClient()
            webStream = client.OpenRead(address)
            webReader = New StreamReader(webStream)
            ' Reading a single line is enough to show the address responds, and the content is
            ' discarded.
            webReader.ReadLine()

            'Set the static (global) Success Guidance Address
            SyncLock GetType(GuidanceConnector)
                ' The lock makes the check-and-set atomic, so among concurrent probes only the
                ' first success is recorded.
                If Not GuidanceConnector.addressIsSet Then
                    GuidanceConnector.successGuidanceAddress = Me.address
                    GuidanceConnector.addressIsSet = True
                End If
            End SyncLock
            wh.Set()
            webReader.Close()
            webReader = Nothing
            client.Dispose()
            client = Nothing
        Catch ex As Exception
            wh.Set()
            If Not IsNothing(webReader) Then
                webReader.Close()
                webReader = Nothing
            End If

            If Not IsNothing(client) Then
                client.Dispose()
                client = Nothing
            End If
        End Try
    End Sub
End Class
