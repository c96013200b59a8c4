''' <summary>
''' Per-account equity and margin record with zero defaults; the shared collection stays Nothing
''' until assigned.
''' </summary>
Public Class AccountEquityFF

    Public Shared equityCollection As Collection

    Public account As String = ""
    Public currency As String = CStr(0)
    Public balanceCF As Double = 0
    Public unrealizedPL As Double = 0
    Public equity As Double = 0
    Public initialMargin As Double = 0
    Public mainMargin As Double = 0
    Public marginExpress As Double = 0

End Class
