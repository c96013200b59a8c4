''' <summary>
''' Probes one candidate address over HTTP and records the first address to answer. Several
''' instances can run connect, each with its own address and delay. connect waits 500 ms plus the
''' delay, opens the address and reads one line. On success it records the address in shared fields
''' under a lock on the type, then signals the wait handle.
''' </summary>
Public Class GuidanceConnector
    Public wh As System.Threading.AutoResetEvent
    Public address As String = ""
    Public Shared addressIsSet As Boolean = False
    Public Shared successGuidanceAddress As String = ""
    Public delay As Integer = 0

    Sub New()

    End Sub

    Sub connect()
        Dim myWebClient As Net.WebClient = Nothing
        Dim sr As IO.StreamReader = Nothing
        Try

            ' The delay is clamped to -500..10000 ms, so the sleep is 0..10500 ms, e.g. a delay of
            ' -800 becomes -500 and sleeps 0.
            If delay > 1000 * 10 Then
                delay = 1000 * 10
            ElseIf delay < -500 Then
                delay = -500
            End If

            Threading.Thread.Sleep(500 + delay)
            myWebClient = New Net.WebClient
            Dim myStream As IO.Stream = myWebClient.OpenRead(address)
            sr = New IO.StreamReader(myStream)

            ' Only one line is read and its content is discarded; getting here without an
            ' exception counts as success.
            Dim s As String = sr.ReadLine

            ' Locking on the type makes the check-and-set atomic across instances, so only the
            ' first successful connect records its address and later successes leave it unchanged.
            SyncLock GetType(GuidanceConnector)
                If addressIsSet = False Then
                    successGuidanceAddress = address
                    addressIsSet = True
                End If
            End SyncLock

            ' The event is signalled here on success and again in the catch on failure, so a
            ' waiter wakes either way and must check addressIsSet to tell which happened.
            wh.Set()

            sr.Close()
            sr = Nothing
            myWebClient.Dispose()
            myWebClient = Nothing
        Catch ex As Exception
            wh.Set()
            If IsNothing(sr) = False Then
                sr.Close()
                sr = Nothing
            End If
            If IsNothing(myWebClient) = False Then
                myWebClient.Dispose()
                myWebClient = Nothing
            End If
        End Try

    End Sub
End Class
