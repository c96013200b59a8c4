Option Strict Off
Option Explicit On

''' <summary>
''' A stop-limit order: when the condition contract's price (conditionPriceType) compares
''' (conditionCompare) with conditionLimitPrice, the order is sent. Client-held ones are saved in
''' stopLimitOrders.txt; ToString and parse must keep the same field order.
''' </summary>
Public Class StopLimitOrder
    Public account As String = ""
    Public futuresType As String = ""

    ' Condition: price type 0 Bid, 1 Ask, 2 Last; compare 0 "<=", 1 ">=" (HangSengModule)
    Public conditionContract As String = ""
    Public conditionPriceType As Short = 0
    Public conditionCompare As Short = 0
    Public conditionLimitPrice As Double = 0

    ' Order; orderBuySell 1 = Buy, 0 = Sell
    Public orderContract As String = ""
    Public orderPrice As Double = 0
    Public orderQuantity As Long = 0
    Public orderBuySell As Short = 0
    Public responseTime As Short = 0

    ' 0 basic, 1 advanced
    Public stopLimitOrderType As Integer = 0
    Public stopLimitStoredInClient As Boolean = False

    ' The order this stop-limit is the OCO of (0 = not linked yet)
    Public OCORefNo As Long = 0
    Public OCOPrice As Double = 0
    Public OCOQuantity As Long = 0
    Public OCOInputBy As String = ""

    ' Server-held stop orders (RecoverServerStopOrder); never written to the file
    Public Key_OrderNo As Long = 0
    Public Order_Status As String = ""
    Public InputBy As String = ""
    Public ServerStopOrder As Boolean = False

    ''' <summary>
    ''' A Shared counter gives each instance its own key for its whole life, as OCO does.
    ''' </summary>
    Private Shared stopLimitCount As Integer = 0
    Private key As String

    Public Const DELIMITER As String = ","

    Sub New()
        stopLimitCount += 1
        key = CStr(stopLimitCount)
    End Sub

    Public Function generateKey() As String
        Return key
    End Function

    ''' <summary>
    ''' A content key: two orders with the same account, condition and order give the same value.
    ''' </summary>
    Public Function psuedoHash() As String
        Return account & "-" & conditionContract & "-" & conditionPriceType & "-" & conditionCompare & "-" & conditionLimitPrice & "-" & _
            orderContract & "-" & orderPrice & "-" & orderQuantity & "-" & orderBuySell
    End Function

    ''' <summary>
    ''' Writes 15 comma-separated fields; OCORefNo, the key and the server fields are not written.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Join(DELIMITER, New String() {account, futuresType, conditionContract, CStr(conditionPriceType), CStr(conditionCompare), _
            CStr(conditionLimitPrice), orderContract, CStr(orderPrice), CStr(orderQuantity), CStr(orderBuySell), CStr(responseTime), _
            CStr(stopLimitOrderType), CStr(OCOPrice), CStr(OCOQuantity), OCOInputBy})
    End Function

    Public Sub parse(ByVal s As String)
        Dim sarr() As String = s.Split(DELIMITER)
        ' Any count other than 15 fields leaves the object untouched. OCORefNo stays 0, so an order
        ' with an OCO is linked again by rematchOCO after the orders are recovered.
        If sarr.Length = 15 Then
            account = sarr(0)
            futuresType = sarr(1)
            conditionContract = sarr(2)
            conditionPriceType = CShort(sarr(3))
            conditionCompare = CShort(sarr(4))
            conditionLimitPrice = CDbl(sarr(5))
            orderContract = sarr(6)
            orderPrice = CDbl(sarr(7))
            orderQuantity = CLng(sarr(8))
            orderBuySell = CShort(sarr(9))
            responseTime = CShort(sarr(10))
            stopLimitOrderType = CInt(sarr(11))
            OCOPrice = CDbl(sarr(12))
            OCOQuantity = CLng(sarr(13))
            OCOInputBy = sarr(14)
        End If
    End Sub

End Class
