Option Strict Off
Option Explicit On

' The "F. Keys" tab: the function keys F1/F2 (buy), F5/F6 (sell), the OCO and automatic OCO lists.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KeyPreview makes the form receive key presses before the focused control does, which
    ''' frmMain_KeyDown needs in order to catch F1/F2/F5/F6 anywhere on the form.
    ''' </summary>
    Private Sub frmMain_LoadFunctionKeys(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            KeyPreview = True
            funcKeyLabelsRefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "frmMain_LoadFunctionKeys", ex, "", "", False)
        End Try
    End Sub

    Private Sub funcKeyLabelsRefresh()
        ' The labels and the enable flags are paired by index (0 = F1, 1 = F2, 2 = F5, 3 = F6), so
        ' both arrays must keep the same order.
        Dim labels() As Label = {lblFuncKey_F1_Details, lblFuncKey_F2_Details, lblFuncKey_F5_Details, lblFuncKey_F6_Details}
        Dim used() As Boolean = {useF1, useF2, useF5, useF6}
        For i As Integer = 0 To 3
            labels(i).Text = langString(If(used(i), 991, 992))
        Next
        ' The suffix appears only when a default contract is set; contract "ABC", quantity 2 and
        ' account "X1" give " (ABC, 2, X1)" after text 993.
        gpBoxFuncKey.Text = langString(993) & If(SpFnDefaultContract = "", "", " (" & SpFnDefaultContract & ", " & SpFnDefaultQuantity & ", " & SpFnDefaultAC & ")")
    End Sub

    ' Both OCO grids, for the function keys dialog.
    Friend Sub fgFuncKey_AutoOCORefresh()
        ' fgFuncKey_OCORefresh repaints both the OCO grid and the automatic OCO grid, so this
        ' wrapper reaches both.
        fgFuncKey_OCORefresh()
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' In each single-line If, e.Handled is set only when that key is enabled, so a
            ' disabled key passes through to the focused control.
            Select Case e.KeyCode
                Case Keys.F1 : If useF1 Then sendFunctionKeyOrder(1, False) : e.Handled = True
                ' F2 and F6 attach an OCO only while isSpecialFunctionOCOEnabled is set; otherwise
                ' they act like F1 and F5.
                Case Keys.F2 : If useF2 Then sendFunctionKeyOrder(1, isSpecialFunctionOCOEnabled) : e.Handled = True
                Case Keys.F5 : If useF5 Then sendFunctionKeyOrder(0, False) : e.Handled = True
                Case Keys.F6 : If useF6 Then sendFunctionKeyOrder(0, isSpecialFunctionOCOEnabled) : e.Handled = True
            End Select
        Catch ex As Exception
            writeErrorLog("frmMain", "frmMain_KeyDown", ex, CStr(e.KeyCode), "", False)
        End Try
    End Sub

    ' A buy (1) or sell (0) order of the default contract, quantity and account at the chosen
    ' price type plus (buy) or minus (sell) the adjustment; withOCO keeps a pending OCO that
    ' updateOCOReferenceNo links to the order and triggerOCO places when it is done.
    Private Sub sendFunctionKeyOrder(ByVal side As Short, ByVal withOCO As Boolean)
        Dim contract As String = SpFnDefaultContract
        Dim basePrice As Double = getPriceByType(contract, If(side = 1, SpFnBuyOrderPriceType, SpFnSellOrderPriceType))
        ' A zero or negative price, or 99999 (the value aoText shows as "AO"), counts as no usable
        ' price. The contract is put under monitoring if it is not active yet, a warning is shown,
        ' and nothing is sent.
        If basePrice <= 0 OrElse basePrice = 99999 Then
            If IsNothing(ContractInformation.getActiveContract(contract)) Then addMonitorContract(contract)
            MessageBox.Show(langString(994) & contract, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim fnOrder As New Order
        ' Trade type 10 gives futures type "F", the marker the FF order grids filter on; any other
        ' type gives "L".
        fnOrder.futuresType = If(ContractInformation.getContractTradeType(contract) = 10, "F", "L")
        fnOrder.accountNo = SpFnDefaultAC
        fnOrder.contractCode = contract
        fnOrder.buy = side
        ' For example, base 100 with a buy adjustment of 2 gives 102, and base 100 with a sell
        ' adjustment of 2 gives 98.
        fnOrder.price = basePrice + If(side = 1, SpFnBuyOrderAdj, -SpFnSellOrderAdj)
        fnOrder.orderQuantity = SpFnDefaultQuantity
        fnOrder.orderType = 2

        Dim fnOCO As OCO = Nothing
        If withOCO Then
            fnOCO = New OCO
            fnOCO.contract = contract
            fnOCO.accountCode = SpFnDefaultAC
            fnOCO.AECode = AccountInformation.getAccount(SpFnDefaultAC).AECode
            fnOCO.futuresType = fnOrder.futuresType
            fnOCO.MOPriceType = If(side = 1, SpFnBuyOrderPriceType, SpFnSellOrderPriceType)
            ' The adjustment is stored unsigned; the sign is applied only to fnOrder.price.
            fnOCO.MOAdjustment = If(side = 1, SpFnBuyOrderAdj, SpFnSellOrderAdj)
            fnOCO.MOPrice = fnOrder.price
            fnOCO.MOOrderQty = fnOrder.orderQuantity
            fnOCO.MOSide = side
            ' The protective side is the opposite of the main order's: a buy (1) gives 0, and a
            ' sell (0) gives 1.
            fnOCO.OCOSide = 1 - side
            fnOCO.OCOLimitPrice = If(side = 1, SpFnBuyLimitAdj, SpFnSellLimitAdj)
            fnOCO.OCOStopPrice = If(side = 1, SpFnBuyStopAdj, SpFnSellStopAdj)
            fnOCO.OCOStopLimitPrice = If(side = 1, SpFnBuyStopLimitAdj, SpFnSellStopLimitAdj)
            fnOCO.status = "P"
            ' The OCO is already in OCOCollection while sendOrder runs. When sendOrder returns
            ' False it is taken out again by the same generateKey value.
            OCOCollection.Add(fnOCO, fnOCO.generateKey)
        End If
        If Not sendOrder(False, fnOrder, "NC") AndAlso withOCO Then OCOCollection.Remove(fnOCO.generateKey)
        ' Saving and repainting follow either outcome, so the stored list and the grid match the
        ' collection after a failed send too.
        If withOCO Then
            saveOCO()
            fgFuncKey_OCORefresh()
        End If
    End Sub

    Private Sub btnFuncKey_Set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFuncKey_Set.Click
        Try
            ' Using disposes the dialog once it closes; the labels and grids are refreshed
            ' afterwards so its changes show at once.
            Using frm As New frmFunctionKeys
                frm.ShowDialog(Me)
            End Using
            funcKeyLabelsRefresh()
            fgFuncKey_OCORefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFuncKey_Set_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub tabHotKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabHotKeys.Click
        Try
            funcKeyLabelsRefresh()
            fgFuncKey_OCORefresh()
        Catch ex As Exception
            writeErrorLog("frmMain", "tabHotKeys_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Both the button and a double-click on the grid remove the selected OCO.
    ''' </summary>
    Private Sub btnFuncKey_RemoveOCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFuncKey_RemoveOCO.Click, fgFuncKey_OCO.DblClick
        Try
            removeOCO(fgFuncKey_OCO, OCOCollection)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFuncKey_RemoveOCO_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnFuncKey_RemoveAutoOCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFuncKey_RemoveAutoOCO.Click, fgFuncKey_AutoOCO.DblClick
        Try
            removeOCO(fgFuncKey_AutoOCO, autoOCOCollection)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFuncKey_RemoveAutoOCO_Click", ex, "", "", False)
        End Try
    End Sub

    ' The selected row's OCO (key in column 0), after confirmation; an automatic OCO also lets its
    ' contract go.
    Private Sub removeOCO(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal coll As Collection)
        ' Fixed header rows, and any out-of-range current row, leave the lists unchanged.
        If fg.Row < fg.FixedRows OrElse fg.Row >= fg.Rows Then Exit Sub
        Dim key As String = fg.get_TextMatrix(fg.Row, 0)
        ' Column 0 holds the OCO key written by fgFuncKey_OCORefresh; a key that is no longer in
        ' the collection stops here before any prompt.
        If Not isObjectContainedInCollection(coll, key) Then Exit Sub
        If MessageBox.Show(langString(39), title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        Dim fnOCO As OCO = coll(key)
        coll.Remove(key)
        ' The collection is identified by reference, so only autoOCOCollection takes the automatic
        ' path of saving and releasing the contract.
        If coll Is autoOCOCollection Then
            saveAutoOCO()
            removeUnusedContract(fnOCO.contract)
        Else
            ' An MORefNo of 0 means there is no order-number mapping entry to drop.
            If fnOCO.MORefNo <> 0 Then OCOOrderNoMapping.Remove(CStr(fnOCO.MORefNo))
            saveOCO()
        End If
        fgFuncKey_OCORefresh()
    End Sub

End Class
