''' <summary>
''' Plain data holder for a contract prefix, two name fields and an integer link ID.
''' </summary>
Public Class ContractInformationFF
    Public contractPrefix As String
    Public contractNameChi As String
    Public contractNameEng As String
    Public contractLinkID As Integer
End Class
