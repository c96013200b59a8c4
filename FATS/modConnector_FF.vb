Option Strict Off
Option Explicit On
''' <summary>
''' The one proxy of the broker's foreign-futures web service that the whole program shares, and the
''' delimiter of its replies. initConnector builds it again on every call (init and reconnectFF).
''' A class with shared members rather than a Module: frmChangePassword calls getInstance()
''' unqualified through its import of modConnector_LF, and a second module member of that name
''' would make the call ambiguous.
''' </summary>
Public NotInheritable Class modConnector_FF
    Public Const delimiter As String = "~:~"
    Private Shared service As RM_FF.RMService

    ''' <summary>
    ''' A Nothing or empty address keeps the proxy's own default URL.
    ''' </summary>
    Public Shared Sub initConnector(ByVal address As String)
        Dim newService As New RM_FF.RMService
        If Not String.IsNullOrEmpty(address) Then newService.Url = address
        newService.Timeout = 15000
        newService.CookieContainer = New System.Net.CookieContainer
        service = newService
    End Sub

    Public Shared Function getInstance() As RM_FF.RMService
        Return service
    End Function
End Class
