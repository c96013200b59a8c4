Option Strict Off
Option Explicit On
''' <summary>
''' The one proxy of the broker's local-futures web service that the whole program shares, and the
''' delimiter of its replies. initConnector builds it again on every call (init and reconnect).
''' </summary>
Module modConnector_LF
    Public Const delimiter As String = "~:~"
    Private service As RM_FATS.RMService

    ''' <summary>
    ''' A Nothing or empty address keeps the proxy's own default URL.
    ''' </summary>
    Public Sub initConnector(ByVal address As String)
        Dim newService As New RM_FATS.RMService
        If Not String.IsNullOrEmpty(address) Then newService.Url = address
        newService.Timeout = 15000
        newService.CookieContainer = New System.Net.CookieContainer
        service = newService
    End Sub

    Public Function getInstance() As RM_FATS.RMService
        Return service
    End Function

    Public Sub finalize()
        If Not IsNothing(service) Then service.Dispose()
    End Sub
End Module
