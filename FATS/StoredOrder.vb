Option Strict Off
Option Explicit On

''' <summary>
''' An order kept for later sending (storedOrders.txt). ToString and parse must keep the same
''' field order: account, contract, buySell, price, quantity.
''' </summary>
Public Class StoredOrder

    Public account As String = ""
    Public contract As String = ""
    ' 1 = Buy, 0 = Sell, as Order.buy.
    Public buySell As Short = 1
    Public price As Double = 0
    Public quantity As Long = 0

    Public Const DELIMITER As String = ","

    ''' <summary>
    ''' A content key, so the same order cannot be stored twice.
    ''' </summary>
    Public Function generateKey() As String
        Return account & "-" & contract & "-" & buySell & "-" & price & "-" & quantity
    End Function

    Public Overrides Function ToString() As String
        Return account & DELIMITER & contract & DELIMITER & buySell & DELIMITER & price & DELIMITER & quantity
    End Function

    Public Sub parse(ByVal s As String)
        ' Any count other than 5 fields leaves the object untouched.
        Dim sarr() As String = s.Split(DELIMITER)
        If sarr.Length = 5 Then
            account = sarr(0)
            contract = sarr(1)
            buySell = CShort(sarr(2))
            price = CDbl(sarr(3))
            quantity = CLng(sarr(4))
        End If
    End Sub

End Class
