' Holds one contract's market depth: up to 100 bid and ask levels of price, quantity and order
' count, plus 20-level sums and overall totals. Values come in as numbered feed fields that
' updateField routes into the arrays and counters. A shared instance, current20PriceDepthContract,
' is kept for program-wide access. The four 20-level sum fields are shared by all instances, so
' constructing any instance resets them for everyone.
Option Strict Off
Option Explicit On

Public Class ContractInformation20PriceDepth
    Public Shared current20PriceDepthContract As ContractInformation20PriceDepth    'Global price depth variable
    Public contractName As String     'Field 266

    ''' <summary>
    ''' The declared bound of 100 gives 101 elements (0..100). The constructor and updateField only
    ''' touch indices 0..99, so element 100 stays at its default of zero.
    ''' </summary>
    Public bidPrice(100) As Double    'Field 301 - 400
    Public bidQuantity(100) As Integer    'Field 401 - 500
    Public bidOrder(100) As Short
    Public askPrice(100) As Double    'Field 601 - 700
    Public askQuantity(100) As Integer    'Field 701 - 800
    Public askOrder(100) As Short

    ''' <summary>
    ''' These are Shared, not per instance: every instance reads and writes the same four sums, and
    ''' each New() clears them.
    ''' </summary>
    Public Shared bid20SumQuantity As Integer    'Field 901 - 904
    Public Shared bid20SumOrder As Integer
    Public Shared ask20SumQuantity As Integer
    Public Shared ask20SumOrder As Integer

    Public bidTotalQuantity As Integer    'Field 911 - 914
    Public bidTotalOrder As Integer
    Public askTotalQuantity As Integer
    Public askTotalOrder As Integer

    Sub New()
        contractName = ""
        For i As Integer = 0 To 99
            bidPrice(i) = 0
            bidQuantity(i) = 0
            bidOrder(i) = 0
            askPrice(i) = 0
            askQuantity(i) = 0
            askOrder(i) = 0
        Next

        bid20SumQuantity = 0    'Field 901 - 904
        bid20SumOrder = 0
        ask20SumQuantity = 0
        ask20SumOrder = 0

        bidTotalQuantity = 0    'Field 911 - 914
        bidTotalOrder = 0
        askTotalQuantity = 0
        askTotalOrder = 0
    End Sub

    ''' <summary>
    ''' Maps a raw field ID to a slot by subtracting the base of its 100-wide range, e.g. fid 305
    ''' sets bidPrice(4) and fid 720 sets askQuantity(19). IDs outside the listed ranges and values
    ''' are ignored.
    ''' </summary>
    Public Sub updateField(ByVal fid As Integer, ByVal value As String)
        ' A conversion failure from CDbl, CInt or CShort (non-numeric or out-of-range text) is
        ' swallowed, leaving the target field at its previous value.
        Try

            If fid >= 301 AndAlso fid < 401 Then    '301-400
                ' Bid prices at or above 99999 are stored as exactly 99999. Lower values,
                ' including negatives, pass through unchanged.
                If CDbl(value) >= 99999 Then
                    bidPrice(fid - 301) = 99999
                Else
                    bidPrice(fid - 301) = CDbl(value)
                End If
            ElseIf fid >= 401 AndAlso fid < 501 Then    '401-500
                bidQuantity(fid - 401) = CInt(value)
            ElseIf fid >= 501 AndAlso fid < 601 Then    '501-600
                bidOrder(fid - 501) = CShort(value)
            ElseIf fid >= 601 AndAlso fid < 701 Then    '601-700
                ' Ask prices are bounded from below instead: -100000 becomes -99999, while large
                ' positive values are kept as given.
                If CDbl(value) <= -99999 Then
                    askPrice(fid - 601) = -99999
                Else
                    askPrice(fid - 601) = CDbl(value)
                End If
            ElseIf fid >= 701 AndAlso fid < 801 Then    '701-800
                askQuantity(fid - 701) = CInt(value)
            ElseIf fid >= 801 AndAlso fid < 901 Then    '801-900
                askOrder(fid - 801) = CShort(value)
            ElseIf fid = 901 Then    '901
                ' Field 901 and 902 carry the bid and ask quantity sums, and 903 and 904 the order
                ' sums, which differs from the declaration order.
                bid20SumQuantity = CInt(value)
            ElseIf fid = 902 Then    '902
                ask20SumQuantity = CInt(value)
            ElseIf fid = 903 Then    '903
                bid20SumOrder = CInt(value)
            ElseIf fid = 904 Then    '904
                ask20SumOrder = CInt(value)
            ElseIf fid = 911 Then    '911
                bidTotalQuantity = CInt(value)
            ElseIf fid = 912 Then    '912
                askTotalQuantity = CInt(value)
            ElseIf fid = 913 Then    '913
                bidTotalOrder = CInt(value)
            ElseIf fid = 914 Then    '914
                askTotalOrder = CInt(value)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
