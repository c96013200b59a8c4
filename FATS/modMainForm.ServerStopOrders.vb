' Client-side helpers for stop orders held by a remote RMService from
' modConnector_LF.getInstance(), plus a routine that pushes a contract, price and quantity into
' open order-entry pop-ups. submitStopOrder and ReInputStopOrder decode a contract code the same
' way into maturity year and month, contract type and open/close indicator, then call
' InputStopOrder with a fresh unique key. submitMonitorStopOrder encodes a condition order as
' symbols and letters; RecoverServerStopOrder decodes the same encodings from the server's
' delimited reply into modSettings.stopLimitServerOrdersCollection, and WithdrawMonitorStopOrder
' cancels one order. Every routine except the pop-up one logs failures to the server as well as
' locally, and returns a neutral value instead.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Text
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Reflection

Module modMainForm
    ''' <summary>
    ''' Login name of the current user, passed as the last argument to MonitorStopOrder and
    ''' WithdrawMonitorStopOrder.
    ''' </summary>
    Public loginAccount As String
    Public password As String
    ''' <summary>
    ''' 0 selects the manager path in RecoverServerStopOrder; any other value makes it send the
    ''' loaded account codes.
    ''' </summary>
    Public userType As Integer
    ''' <summary>
    ''' Form used to marshal pop-up updates onto its UI thread; it must be set before
    ''' PassValueToPopUp_EnterOrder runs.
    ''' </summary>
    Public modFrmMain As frmMain

    ''' <summary>
    ''' Holds frmPopUp_InputOrder instances read by 1-based index; it is scanned only while
    ''' PopUpOrder_Key is above zero.
    ''' </summary>
    Public Col_PopUp_EnterOrder As Collection '************ added on 26OCT2013
    Private Delegate Sub PassValueToPopUp_EnterOrderDelegate(ByVal contract As String, ByVal price As String, ByVal quantity As String)
    Public PopUpOrder_Key As Integer '************ added on 26OCT2013

    ''' <summary>
    ''' Copies one contract, price and quantity into every open order-entry pop-up that is not
    ''' locked.
    ''' </summary>
    Public Sub PassValueToPopUp_EnterOrder(ByVal contract As String, ByVal price As String, ByVal quantity As String)
        Dim i As Integer

        Try
            ' Called from another thread, the method queues itself on the form's thread with
            ' BeginInvoke and returns at once, so the boxes are filled after the caller has moved
            ' on.
            If modFrmMain.InvokeRequired = True Then
                Dim d As New PassValueToPopUp_EnterOrderDelegate(AddressOf PassValueToPopUp_EnterOrder)
                modFrmMain.BeginInvoke(d, New Object() {contract, price, quantity})
                Exit Sub
            End If

            If PopUpOrder_Key > 0 Then
                If Col_PopUp_EnterOrder.Count > 0 Then
                    For i = 1 To Col_PopUp_EnterOrder.Count
                        With CType(Col_PopUp_EnterOrder.Item(i), frmPopUp_InputOrder)
                            ' Pop-ups with Bool_Lock set keep their current input; every unlocked
                            ' one receives the same three values.
                            If .Bool_Lock = False Then
                                .txtEnterOrder_ID.Text = contract
                                .txtEnterOrder_Price.Text = price
                                .txtEnterOrder_Quantity.Text = quantity
                            End If
                        End With
                    Next
                End If
            End If

        Catch ex As Exception
            writeErrorLog("modMainForm", "PassValueToPopUp_EnterOrder", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the service's result for the new stop order, or 0 when any step throws.
    ''' </summary>
    Public Function submitStopOrder(ByRef accountCode As String, ByRef contract As String, _
                                    ByVal buy As Integer, _
                                    ByVal price As Decimal, _
                                    ByVal quantity As Long, _
                                    ByRef AECode As String, _
                                    ByVal dealer As Integer, _
                                    ByRef inputBy As String, _
                                    ByRef password As String, _
                                    ByVal orderType As Integer, ByRef inputSource As String) As Long
        Dim contractType As String
        Dim openCloseIndicator As Integer
        Dim stockCode, maturityMonth, maturityYear As String


        Try
            ' The last character is the year code and the second-to-last the month code; e.g. for
            ' a code ending "F9", "9" gives the year and "F" the month.
            maturityYear = ContractInformation.getYearFromCode(VB.Right(contract, 1))

            ' A remainder after the first three characters that does not start with a number (Val
            ' gives 0) means futures; e.g. "ABCF9" leaves "F9" and is futures, while "ABC20000F9"
            ' leaves "20000F9", Val 20000, so it is an option.
            If Val(VB.Right(contract, Len(contract) - 3)) = 0 Then
                'It is futures contract
                maturityMonth = (ContractInformation.getFuturesMonthIndexFromCode((VB.Mid(contract, Len(contract) - 1, 1))) + 1)
                contractType = "F"
            Else
                'It is options contract
                maturityMonth = (ContractInformation.getOptionMonthIndexFromCode((VB.Mid(contract, Len(contract) - 1, 1))) + 1)

                ' The option month index is made 1-based; values above 12 are puts, shifted down
                ' by 12. For example, an index of 14 becomes 15, which makes a put in month 3.
                If CDbl(maturityMonth) <= 12 Then
                    'It is Call
                    contractType = "C"
                Else
                    'It is Put
                    contractType = "P"
                    ' maturityMonth is a String; with Option Strict Off the subtraction converts
                    ' it to a number and the result is stored back as text, e.g. "15" becomes "3".
                    maturityMonth = CDbl(maturityMonth - 12)
                End If
            End If

            ' The type letter F, C or P is appended to a fixed prefix.
            stockCode = "HKFE_" & contractType

            ' Buying a call or a future gives indicator 1 and selling gives 0, and puts reverse
            ' this; any buy value other than 1 counts as a sell.
            If contractType = "C" Then
                If buy = 1 Then
                    openCloseIndicator = 1
                Else
                    openCloseIndicator = 0
                End If
            ElseIf contractType = "P" Then
                If buy = 1 Then
                    openCloseIndicator = 0
                Else
                    openCloseIndicator = 1
                End If
            Else
                'futures
                If buy = 1 Then
                    openCloseIndicator = 1
                Else
                    openCloseIndicator = 0
                End If
            End If

            Dim result As Long
            Dim service As RM_FATS.RMService = modConnector_LF.getInstance()


            'Changed on 13JUN2013
            result = service.InputStopOrder(UCase(accountCode), contract, maturityMonth, _
                                 maturityYear, stockCode, _
                                 buy, _
                                 price, quantity, AECode, dealer, _
                                 inputBy, openCloseIndicator, password, orderType, createUniqueKey(), inputSource) '//@15MAR2010

            '-- modify end
            Return result
        Catch ex As Exception
            ' The order details go to both logs, and 0 is the value callers receive for this
            ' failure.
            writeErrorLog("modMainForm", "submitStopOrder", ex, accountCode, contract & " " & price & " " & quantity & " " & dealer & " " & buy, True)

            submitStopOrder = 0
        End Try
    End Function


    ''' <summary>
    ''' Encodes the comparison and price type of a StopLimitOrder as the same symbols and letters
    ''' RecoverServerStopOrder decodes, then returns the reply from MonitorStopOrder.
    ''' </summary>
    Public Function submitMonitorStopOrder(ByVal OrderNo As Long, ByVal sndOrder As StopLimitOrder) As String '//04JAN2011
        Try
            Dim service As RM_FATS.RMService = modConnector_LF.getInstance()
            ' The account is looked up so that its accountCode, not sndOrder.account itself, is
            ' sent.
            Dim trader As AccountInformation = AccountInformation.getAccount(1, sndOrder.account)
            Dim condition As String = Nothing
            Dim ConditionPrice As String = Nothing
            With sndOrder
                ' Only Less_Than maps to "<"; every other comparison, Larger_Than included, is
                ' sent as ">".
                If .conditionCompare = HangSengModule.compareType.Less_Than Then
                    condition = "<"
                Else
                    condition = ">"
                End If
                ' A price type other than Bid, Ask or Last leaves ConditionPrice as Nothing.
                Select Case .conditionPriceType
                    Case HangSengModule.priceType.Bid
                        ConditionPrice = "B"
                    Case HangSengModule.priceType.Ask
                        ConditionPrice = "A"
                    Case HangSengModule.priceType.Last
                        ConditionPrice = "L"
                End Select
            End With
            Return service.MonitorStopOrder(OrderNo, trader.accountCode, sndOrder.conditionContract, sndOrder.conditionLimitPrice, condition, ConditionPrice, sndOrder.orderContract, sndOrder.orderPrice, sndOrder.orderQuantity, sndOrder.orderBuySell, loginAccount)
        Catch ex As Exception
            writeErrorLog("modMainForm", "submitMonitorStopOrder", ex, "", "", True)
            ' Under Option Strict Off the Boolean converts to the text "False", which is what
            ' callers get on failure.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds modSettings.stopLimitServerOrdersCollection from the server, keeping only orders
    ''' with status SO or SW, keyed by order number.
    ''' </summary>
    Public Sub RecoverServerStopOrder()
        Try
            Dim sb As New StringBuilder
            Dim seperator As String = "','"
            ' With no accounts loaded the method returns before clearing, so any existing
            ' collection is kept as it was.
            If AccountInformation.accountsCollection.Count = 0 Then
                Exit Sub
            End If
            Dim accountList As String
            If modMainForm.userType = 0 Then   'Manager
                accountList = "Supervisor"
            Else
                ' Each code is prefixed with the "','" separator and the leading one is cut off
                ' afterwards; e.g. accounts A1 and B2 give "','A1','B2", then "A1','B2".
                For i As Integer = 1 To AccountInformation.accountsCollection.Count
                    Dim trader As AccountInformation = AccountInformation.accountsCollection.Item(i)
                    sb.Append(seperator & trader.accountCode)
                Next
                accountList = sb.ToString
                accountList = accountList.Substring(seperator.Length)
            End If
            Dim service As RM_FATS.RMService = modConnector_LF.getInstance()
            Dim tempString As String = service.RecoverStopOrders(accountList)
            Dim tempArray() As String
            ' The reply is a flat list of fields separated by "~:~", twelve per order.
            tempArray = Split(tempString, "~:~")
            Dim tempBound As Integer = UBound(tempArray)
            If IsNothing(modSettings.stopLimitServerOrdersCollection) Then
                modSettings.stopLimitServerOrdersCollection = New Collection
            End If
            If modSettings.stopLimitServerOrdersCollection.Count > 0 Then
                ' Removing index 1 Count times empties the collection, because each removal shifts
                ' the remaining items down.
                For i As Integer = 1 To modSettings.stopLimitServerOrdersCollection.Count
                    modSettings.stopLimitServerOrdersCollection.Remove(1)
                Next
            End If

            Dim stride As Integer = 12
            ' The bound equals the number of whole records minus one; e.g. two orders give 24
            ' fields, tempBound 23, and CInt(13 / 12) = 1, so k runs 0 and 1.
            For k As Integer = 0 To CInt((tempBound - 10) / stride)
                Dim serverOrder As New StopLimitOrder

                With serverOrder
                    ' Record layout by offset: 0 order number, 1 account, 2 condition contract, 3
                    ' condition limit, 4 comparison, 5 price type, 6 status, 7 order contract, 8
                    ' order price, 9 quantity, 10 buy/sell, 11 input by.
                    .Key_OrderNo = CLng(tempArray(stride * k))
                    .account = tempArray(stride * k + 1)
                    .conditionContract = tempArray(stride * k + 2)
                    .conditionLimitPrice = CDbl(tempArray(stride * k + 3))
                    ' These symbols and letters mirror those sent by submitMonitorStopOrder;
                    ' unrecognised values leave the enum defaults.
                    If tempArray(stride * k + 4) = ">" Then
                        .conditionCompare = HangSengModule.compareType.Larger_Than
                    ElseIf tempArray(stride * k + 4) = "<" Then
                        .conditionCompare = HangSengModule.compareType.Less_Than
                    End If
                    If tempArray(stride * k + 5) = "B" Then
                        .conditionPriceType = HangSengModule.priceType.Bid
                    ElseIf tempArray(stride * k + 5) = "A" Then
                        .conditionPriceType = HangSengModule.priceType.Ask
                    ElseIf tempArray(stride * k + 5) = "L" Then
                        .conditionPriceType = HangSengModule.priceType.Last
                    End If

                    .Order_Status = tempArray(stride * k + 6)
                    .orderContract = tempArray(stride * k + 7)
                    .orderPrice = CDbl(tempArray(stride * k + 8))
                    .orderQuantity = CInt(tempArray(stride * k + 9))
                    .orderBuySell = CInt(tempArray(stride * k + 10))
                    .InputBy = tempArray(stride * k + 11)

                    .ServerStopOrder = True
                    .futuresType = "L" '@ 15MAR2010

                    ' Orders with any other status are parsed but discarded.
                    If .Order_Status = "SO" Or .Order_Status = "SW" Then
                        If IsNothing(modSettings.stopLimitServerOrdersCollection) Then
                            modSettings.stopLimitServerOrdersCollection = New Collection
                        End If
                        ' The order number is the key, so a duplicate makes Add throw; the Catch
                        ' logs it and keeps the orders already added.
                        modSettings.stopLimitServerOrdersCollection.Add(serverOrder, CStr(serverOrder.Key_OrderNo))
                    End If
                End With
            Next
        Catch ex As Exception
            writeErrorLog("modMainForm", "RecoverServerStopOrder", ex, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the service replies exactly "T"; a DelOrderNo that CDbl cannot
    ''' convert throws and is reported as False.
    ''' </summary>
    Public Function WithdrawMonitorStopOrder(ByVal DelOrderNo As String, ByVal sndOrder As StopLimitOrder) As Boolean
        Try

            Dim service As RM_FATS.RMService = modConnector_LF.getInstance()
            Dim result As String = service.WithdrawMonitorStopOrder(CDbl(DelOrderNo), sndOrder.account, sndOrder.conditionContract, loginAccount)

            If result = "T" Then
                WithdrawMonitorStopOrder = True
            Else
                WithdrawMonitorStopOrder = False
            End If
        Catch ex As Exception
            writeErrorLog("modMainForm", "WithdrawMonitorStopOrder", ex, "", "", True)
            WithdrawMonitorStopOrder = False
        End Try
    End Function

    ''' <summary>
    ''' Places a stop order again through InputStopOrder, using the same contract decoding as
    ''' submitStopOrder and a new unique key. It returns the service result, or 0 when anything
    ''' throws.
    ''' </summary>
    Public Function ReInputStopOrder(ByRef DelOrderNo As String, ByRef accountCode As String, ByRef contract As String, ByVal buy As Integer, ByVal price As Decimal, ByVal quantity As Long, ByRef AECode As String, ByVal dealer As Integer, _
                            ByRef inputBy As String, _
                            ByRef password As String, _
                            ByVal orderType As Integer, ByRef inputSource As String) As Long
        Dim contractType As String
        Dim openCloseIndicator As Integer
        Dim stockCode, maturityMonth, maturityYear As String
        Dim result As Long

        Try
            maturityYear = ContractInformation.getYearFromCode(VB.Right(contract, 1))

            If Val(VB.Right(contract, Len(contract) - 3)) = 0 Then
                'It is futures contract
                maturityMonth = (ContractInformation.getFuturesMonthIndexFromCode((VB.Mid(contract, Len(contract) - 1, 1))) + 1)
                contractType = "F"
            Else
                'It is options contract
                maturityMonth = (ContractInformation.getOptionMonthIndexFromCode((VB.Mid(contract, Len(contract) - 1, 1))) + 1)

                If CDbl(maturityMonth) <= 12 Then
                    'It is Call
                    contractType = "C"
                Else
                    'It is Put
                    contractType = "P"
                    maturityMonth = CDbl(maturityMonth - 12)
                End If
            End If

            stockCode = "HKFE_" & contractType

            If contractType = "C" Then
                If buy = 1 Then
                    openCloseIndicator = 1
                Else
                    openCloseIndicator = 0
                End If
            ElseIf contractType = "P" Then
                If buy = 1 Then
                    openCloseIndicator = 0
                Else
                    openCloseIndicator = 1
                End If
            Else
                'futures
                If buy = 1 Then
                    openCloseIndicator = 1
                Else
                    openCloseIndicator = 0
                End If
            End If

            result = 0

            Dim service As RM_FATS.RMService = modConnector_LF.getInstance()

            'Changed on 13JUN2013
            result = service.InputStopOrder(UCase(accountCode), contract, maturityMonth, _
                              maturityYear, stockCode, _
                              buy, _
                              price, quantity, AECode, dealer, _
                              inputBy, openCloseIndicator, password, orderType, createUniqueKey(), inputSource) '//@15MAR2010

            '-- modify end
            Return result
        Catch ex As Exception
            ' The log line names ReInputStopOrder, which separates these failures from
            ' submitStopOrder's.
            writeErrorLog("modMainForm", "ReInputStopOrder", ex, accountCode, contract & " " & price & " " & quantity & " " & dealer & " " & buy, True)

            ReInputStopOrder = 0
        End Try
    End Function


End Module
