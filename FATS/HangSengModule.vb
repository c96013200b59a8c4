''' <summary>
''' The condition codes of a stop-limit order. The values are the Short codes used everywhere
''' else: compare 0 "<=", 1 ">="; price type 0 Bid, 1 Ask, 2 Last.
''' </summary>
Public Class HangSengModule

    Public Enum compareType As Short
        Less_Than = 0
        Larger_Than = 1
    End Enum

    Public Enum priceType As Short
        Bid = 0
        Ask = 1
        Last = 2
    End Enum

End Class
