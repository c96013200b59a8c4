''' <summary>
''' One position row per contract and expiry month, with buy, sell and net quantities, prices and
''' profit or loss; the shared option and futures collections stay Nothing until assigned.
''' </summary>
Public Class AccountPositionsFF

    Public Shared optionCollection As Collection
    Public Shared futuresCollection As Collection

    Public market As String = ""
    Public contract As String = ""
    Public year As Short
    Public month As Short = 1
    Public execPrice As Double = 0
    Public optionType As Integer = 1
    Public buyQuantity As Integer = 0
    Public sellQuantity As Integer = 0
    Public netQuantity As Integer = 0
    Public buyPrice As Double = 0
    Public sellPrice As Double = 0
    Public netPrice As Double = 0
    Public profitLoss As Double = 0

End Class
