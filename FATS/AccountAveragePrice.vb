''' <summary>
''' Plain record of per-contract quantities, prices and profit or loss, plus shared totals and two
''' shared collections created once for the whole process; it holds no logic.
''' </summary>
Public Class AccountAveragePrice

    Public Shared dayTradeCollection As New Collection
    Public Shared allTradeCollection As New Collection

    Public contract As String
    Public bid As Long
    Public ask As Long
    Public net As Long
    Public bought As Double
    Public sold As Double
    Public netPrice As Double
    Public PL As Double

    Public Shared cheque As Double
    Public Shared cashTRF As Double
    Public Shared FPL As Double
    Public Shared balance As Double
    Public Shared allowance As Double

    Public Shared DTFactor As Double
    Public Shared marginRequired As Double


End Class
