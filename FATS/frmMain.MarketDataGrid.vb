' Keeps the market data grid on the main form in step with contract quotes, and turns clicks on
' the grid into chart and order-entry settings. Two update paths write the same columns. A
' per-field handler patches one row from a single field id and value, and runs only while
' isMarketDataUpdateByTimerRefresh is False. A timer pass rewrites every row from the stored
' ContractInformation objects. Column 0 of each row holds the contract code, sometimes prefixed
' with "Calc. ", and every method finds rows by that text. A separate check looks through several
' grids and order collections before passing its keep-or-remove decision to delMonitorContract.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Applies one field update (Fid plus its text Value) to the first row whose column 0 equals
    ''' Key or "Calc. " &amp; Key. The Fid numbers are only matched to grid columns here; each value
    ''' is written as text, and most numeric values are rounded with "#0".
    ''' </summary>
    Private Sub fgMarketDataRefreshByField(ByVal Key As String, ByVal Fid As Integer, ByVal Value As String)
        'Refresh Market Data
        Dim i As Object

        ' While the timer refresh is active this handler does nothing, so the timer pass stays the
        ' only writer of the grid.
        If isMarketDataUpdateByTimerRefresh = False Then

            Try


                Dim contract As ContractInformation


                ' The scan starts at row 0, unlike the timer pass, which starts at row 1. Only one
                ' row is ever updated, because the Exit Sub below ends the method after the first
                ' match.
                For i = 0 To fgMarketData.Rows - 1

                    If fgMarketData.TextMatrix(i, 0).Equals(Key) Or fgMarketData.TextMatrix(i, 0).Equals("Calc. " & Key) Then

                        ' Redraw is switched off before any cell write, and it is switched back on
                        ' both at l_next and in the Catch block, so the grid is not left frozen.
                        fgMarketData.Redraw = False

                        ' For the bare keys "HSI" and "HHI", Fid 7 only stores the status on the
                        ' contract. Fids 4, 5, 6 and 201 are shown only while that stored status
                        ' is "T". The GoTo then skips all the generic column handling below.
                        If Key = "HSI" OrElse Key = "HHI" Then
                            contract = ContractInformation.getActiveContract(Key)
                            If Not IsNothing(contract) Then
                                Select Case Fid
                                    Case 7
                                        contract.contractIndexStatus = Value
                                    Case 4
                                        If contract.contractIndexStatus = "T" Then
                                            fgMarketData.TextMatrix(i, idCol_TheoBPrice) = Format((CDbl(Value)), "#0")
                                        End If
                                    Case 5
                                        If contract.contractIndexStatus = "T" Then
                                            fgMarketData.TextMatrix(i, idCol_TheoAPrice) = Format((CDbl(Value)), "#0")
                                        End If
                                    Case 6
                                        If contract.contractIndexStatus = "T" Then
                                            fgMarketData.TextMatrix(i, idCol_ContPrice) = Format((CDbl(Value)), "#0")
                                        End If
                                    Case 201
                                        If contract.contractIndexStatus = "T" Then
                                            fgMarketData.TextMatrix(i, idCol_QuoteTime) = Value
                                        End If
                                End Select
                            End If
                            GoTo l_next
                        End If


                        ' This block runs for index and non-index keys alike. Fid 11 writes the
                        ' last price and also the change against contractPrevClose. For example,
                        ' Value "21500" with prevClose 21300 gives "200". Unlike the timer pass,
                        ' there is no special case here when prevClose is 0.
                        Select Case Fid

                            Case 12
                                fgMarketData.TextMatrix(i, idCol_OpenPrice) = Format((CDbl(Value)), "#0")

                            Case 13
                                fgMarketData.TextMatrix(i, idCol_HighPrice) = Format((CDbl(Value)), "#0")

                            Case 41
                                fgMarketData.TextMatrix(i, idCol_LowPrice) = Format((CDbl(Value)), "#0")

                            Case 11

                                fgMarketData.TextMatrix(i, idCol_LastTradePrice) = Format((CDbl(Value)), "#0")
                                Dim data As ContractInformation
                                data = ContractInformation.getActiveContract(Key)

                                If Not IsNothing(data) Then
                                    fgMarketData.TextMatrix(i, idCol_ChangePrice) = Format(CDbl(Value) - data.contractPrevClose, "#0")
                                End If

                        End Select


                        ' Bid, ask, spread-to-index, volume and the vhclose column are filled only
                        ' for non-index contracts. Index rows get these columns blanked in the
                        ' Else branch.
                        If Not ContractInformation.isIndex(Key) Then

                            Select Case Fid

                                Case 18
                                    If IsNumeric(Value) Then
                                        ' VB names are case-insensitive, so idcol_BestBidPrice and
                                        ' idCol_BestBidPrice refer to the same column. A value
                                        ' that is not numeric is shown as received, with no
                                        ' formatting.
                                        fgMarketData.TextMatrix(i, idcol_BestBidPrice) = Format((CDbl(Value)), "#0")
                                    Else
                                        fgMarketData.TextMatrix(i, idcol_BestBidPrice) = Value
                                    End If

                                Case 23
                                    If IsNumeric(Value) Then
                                        fgMarketData.TextMatrix(i, idcol_BestAskPrice) = Format((CDbl(Value)), "#0")
                                    Else
                                        fgMarketData.TextMatrix(i, idcol_BestAskPrice) = Value
                                    End If


                                Case 11


                                    Dim hsiInstance As ContractInformation
                                    Dim hhiInstance As ContractInformation
                                    hsiInstance = ContractInformation.getActiveContract("HSI_INDEX")
                                    hhiInstance = ContractInformation.getActiveContract("HHI_INDEX")

                                    ' The spread column is filled only for five-character keys
                                    ' starting with "HHI" or "HSI". It is this trade price minus
                                    ' the matching index contract's stored last price. For
                                    ' example, Value 21550 against an HSI_INDEX last of 21500
                                    ' shows "50". In every other case the cell is cleared.
                                    If Len(Key) = 5 Then
                                        If Strings.Left(Key, 3) = "HHI" Then
                                            If Not IsNothing(hhiInstance) Then
                                                fgMarketData.TextMatrix(i, idCol_ChangePriceFuture) = Format(CDbl(Value) - CDbl(hhiInstance.contractLast), "#0")
                                            Else
                                                fgMarketData.TextMatrix(i, idCol_ChangePriceFuture) = ""
                                            End If
                                        ElseIf Strings.Left(Key, 3) = "HSI" Then
                                            If Not IsNothing(hsiInstance) Then
                                                fgMarketData.TextMatrix(i, idCol_ChangePriceFuture) = Format(CDbl(Value) - CDbl(hsiInstance.contractLast), "#0")
                                            Else
                                                fgMarketData.TextMatrix(i, idCol_ChangePriceFuture) = ""
                                            End If
                                        Else
                                            fgMarketData.TextMatrix(i, idCol_ChangePriceFuture) = ""
                                        End If
                                    Else
                                        fgMarketData.TextMatrix(i, idCol_ChangePriceFuture) = ""
                                    End If
                                Case 17
                                    ' Volume and vhclose take the raw Value text with no
                                    ' formatting.
                                    fgMarketData.TextMatrix(i, idCol_Volume) = Value

                                Case 3
                                    fgMarketData.TextMatrix(i, idCol_vhclose) = Value

                            End Select
                        Else ' Index

                            Select Case Fid
                                ' When an index trades, every row whose first three characters
                                ' match the key's first three has its spread recomputed. The
                                ' result is that row's stored contractLast minus the new index
                                ' value. con is late-bound, so a contract without contractLast
                                ' fails only at run time and ends up in the Catch block.
                                Case 11
                                    Dim j As Integer
                                    For j = 0 To fgMarketData.Rows - 1
                                        If Strings.Left(Key, 3) = Strings.Left(fgMarketData.TextMatrix(j, 0), 3) Then
                                            Dim con As Object
                                            con = ContractInformation.getActiveContract(fgMarketData.TextMatrix(j, 0))

                                            If Not IsNothing(con) Then
                                                fgMarketData.TextMatrix(j, idCol_ChangePriceFuture) = Format(con.contractLast - CDbl(Value), "#0")
                                            End If
                                        End If
                                    Next
                            End Select

                            ' This blanking runs after the loop above, which can also write to row
                            ' i. So an index row always ends with these columns empty; the change
                            ' set for Fid 11 earlier is kept.
                            fgMarketData.TextMatrix(i, idCol_BestBidPrice) = ""
                            fgMarketData.TextMatrix(i, idCol_BestAskPrice) = ""
                            fgMarketData.TextMatrix(i, idCol_Volume) = ""
                            fgMarketData.TextMatrix(i, idCol_vhclose) = ""
                            fgMarketData.TextMatrix(i, idCol_ChangePriceFuture) = ""

                        End If

' The HSI/HHI branch jumps here, so it shares the redraw restore and the single-row exit.
l_next:
                        fgMarketData.Redraw = VSFlex7N.RedrawSettings.flexRDDirect

                        Exit Sub
                    End If

                Next i

            Catch ex As Exception
                If Not IsNothing(fgMarketData) Then fgMarketData.Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                writeErrorLog("frmMain", "fgMarketDataRefreshByField", ex, "", "", False)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Redraws every grid row from the ContractInformation store. It shows the time part of
    ''' LastUpdateTime in LabUpdateTime, and it keeps Redraw off during the pass.
    ''' </summary>
    Private Sub fgMarketDataRefreshByTimer()
        Try
            Dim delimiterPosition As Integer
            Dim contract As ContractInformation

            'if the market data is not created before, exit 
            If IsNothing(fgMarketData) Then
                Exit Sub
            End If

            Dim tmpCode As String

            ' The label shows LastUpdateTime from its first space onward, space included. For
            ' example, "D 09:30:05" has its space at position 2, so Right keeps 10 - 2 + 1 = 9
            ' characters: " 09:30:05". With no space, InStr returns 0 and the whole string is
            ' kept.
            delimiterPosition = InStr(LastUpdateTime, " ", CompareMethod.Text)
            LabUpdateTime.Text = Strings.Right(LastUpdateTime, Len(LastUpdateTime) - delimiterPosition + 1)

            Dim rowIndex As Integer
            With fgMarketData

                'Redraw=False for best performance
                .Redraw = False

                ' Row 0 is skipped, so the loop covers data rows only.
                For rowIndex = 1 To fgMarketData.Rows - 1

                    tmpCode = fgMarketData.TextMatrix(rowIndex, 0)

                    ' A "Calc. " row is refreshed only when isIndexAllowed is set. The
                    ' six-character prefix is stripped to get the contract code. A missing
                    ' contract shows "-" in its three columns. A contract whose status is not "T"
                    ' leaves the row unchanged.
                    If tmpCode.StartsWith("Calc. ") Then

                        If isIndexAllowed Then

                            tmpCode = tmpCode.Substring(6)
                            contract = ContractInformation.getActiveContract(tmpCode)

                            If Not IsNothing(contract) Then


                                If contract.contractIndexStatus = "T" Then


                                    ' A stored value of 99999 is shown as "AO" instead of a
                                    ' number. The same rule applies to the ask, weight, best bid
                                    ' and best ask columns.
                                    If Not (contract.contractB_P_1 = 99999) Then
                                        fgMarketData.TextMatrix(rowIndex, idCol_TheoBPrice) = Format(CDbl(contract.contractB_P_1), "#0")
                                    Else
                                        fgMarketData.TextMatrix(rowIndex, idCol_TheoBPrice) = "AO"
                                    End If
                                    If Not (contract.contractA_P_1 = 99999) Then
                                        fgMarketData.TextMatrix(rowIndex, idCol_TheoAPrice) = Format(CDbl(contract.contractA_P_1), "#0")
                                    Else
                                        fgMarketData.TextMatrix(rowIndex, idCol_TheoAPrice) = "AO"

                                    End If
                                    If Not (contract.contractWeight = 99999) Then
                                        fgMarketData.TextMatrix(rowIndex, idCol_ContPrice) = Format(CDbl(contract.contractWeight), "#0")
                                    Else
                                        fgMarketData.TextMatrix(rowIndex, idCol_ContPrice) = "AO"
                                    End If
                                    ' The status column text comes from the language table, not
                                    ' from the contract. The quote time is cut at its first space,
                                    ' the same way as the label above.
                                    fgMarketData.TextMatrix(rowIndex, idcol_FDASStatus) = langString(873)
                                    delimiterPosition = InStr(contract.contractTime, " ", CompareMethod.Text)
                                    fgMarketData.TextMatrix(rowIndex, idCol_QuoteTime) = Strings.Right(contract.contractTime, Len(contract.contractTime) - delimiterPosition + 1)
                                End If
                            Else

                                fgMarketData.TextMatrix(rowIndex, idCol_TheoBPrice) = "-"
                                fgMarketData.TextMatrix(rowIndex, idCol_TheoAPrice) = "-"
                                fgMarketData.TextMatrix(rowIndex, idCol_ContPrice) = "-"

                            End If

                        End If


                    Else


                        ' Plain rows are looked up by their full column 0 text. If no active
                        ' contract matches, the row keeps whatever it showed before.
                        contract = ContractInformation.getActiveContract(tmpCode)

                        If Not IsNothing(contract) Then
                            fgMarketData.TextMatrix(rowIndex, idCol_OpenPrice) = Format((contract.contractOpen), "#0")
                            fgMarketData.TextMatrix(rowIndex, idCol_HighPrice) = Format((contract.contractHigh), "#0")
                            fgMarketData.TextMatrix(rowIndex, idCol_LowPrice) = Format((contract.contractLow), "#0")
                            fgMarketData.TextMatrix(rowIndex, idCol_LastTradePrice) = Format((contract.contractLast), "#0")
                            fgMarketData.TextMatrix(rowIndex, idCol_vhclose) = CStr(contract.contractPrevClose)
                            ' With no previous close (0), the change shows "0". Otherwise it would
                            ' equal the full last price.
                            If contract.contractPrevClose <> 0 Then
                                fgMarketData.TextMatrix(rowIndex, idCol_ChangePrice) = Format(contract.contractLast - contract.contractPrevClose, "#0")
                            Else
                                fgMarketData.TextMatrix(rowIndex, idCol_ChangePrice) = "0"
                            End If
                            ' Non-index rows get bid/ask, a spread against HSI_INDEX or HHI_INDEX
                            ' under the same five-character rule as the per-field handler, and
                            ' turnover as volume. Index rows have those four columns blanked.
                            If Not ContractInformation.isIndex(contract.contractName) Then

                                If Not (contract.contractB_P_1 = 99999) Then
                                    fgMarketData.TextMatrix(rowIndex, idcol_BestBidPrice) = Format(CDbl(contract.contractB_P_1), "#0")
                                Else
                                    fgMarketData.TextMatrix(rowIndex, idcol_BestBidPrice) = "AO"
                                End If

                                If Not (contract.contractA_P_1 = 99999) Then
                                    fgMarketData.TextMatrix(rowIndex, idcol_BestAskPrice) = Format(CDbl(contract.contractA_P_1), "#0")
                                Else
                                    fgMarketData.TextMatrix(rowIndex, idcol_BestAskPrice) = "AO"
                                End If


                                Dim hsiInstance As ContractInformation
                                Dim hhiInstance As ContractInformation
                                hsiInstance = ContractInformation.getActiveContract("HSI_INDEX")
                                hhiInstance = ContractInformation.getActiveContract("HHI_INDEX")

                                If Len(contract.contractName) = 5 Then
                                    If Strings.Left(contract.contractName, 3) = "HHI" Then
                                        If Not IsNothing(hhiInstance) Then
                                            fgMarketData.TextMatrix(rowIndex, idCol_ChangePriceFuture) = Format(contract.contractLast - hhiInstance.contractLast, "#0")
                                        Else
                                            fgMarketData.TextMatrix(rowIndex, idCol_ChangePriceFuture) = ""
                                        End If
                                    ElseIf Strings.Left(contract.contractName, 3) = "HSI" Then
                                        If Not IsNothing(hsiInstance) Then
                                            fgMarketData.TextMatrix(rowIndex, idCol_ChangePriceFuture) = Format(contract.contractLast - hsiInstance.contractLast, "#0")
                                        Else
                                            fgMarketData.TextMatrix(rowIndex, idCol_ChangePriceFuture) = ""
                                        End If
                                    Else
                                        fgMarketData.TextMatrix(rowIndex, idCol_ChangePriceFuture) = ""
                                    End If
                                Else
                                    fgMarketData.TextMatrix(rowIndex, idCol_ChangePriceFuture) = ""
                                End If

                                fgMarketData.TextMatrix(rowIndex, idCol_Volume) = CStr(contract.contractTurnover)

                            Else

                                fgMarketData.TextMatrix(rowIndex, idcol_BestBidPrice) = ""
                                fgMarketData.TextMatrix(rowIndex, idcol_BestAskPrice) = ""
                                fgMarketData.TextMatrix(rowIndex, idCol_Volume) = ""
                                fgMarketData.TextMatrix(rowIndex, idCol_ChangePriceFuture) = ""

                            End If

                        End If

                    End If

                Next

                'Redraw=True 
                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect

            End With

        Catch ex As Exception
            writeErrorLog("frmMain", "fgMarketDataRefreshByTimer", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgMarketDataInit(ByRef contract As ContractInformation)
    End Sub

    ''' <summary>
    ''' Decides whether a contract is still needed by any screen or order list, then calls
    ''' delMonitorContract with the result. Each is... flag set to True skips the check for that one
    ''' place. The checks run in order, and each one runs only while bAllowRemove is still True. The
    ''' early Exit Subs for HSI/HHI, an open depth popup, or the monitor contract return before
    ''' delMonitorContract is called at all.
    ''' </summary>
    Public Sub removeUnusedContract(ByVal contract As String _
    , ByVal isMarketData As Boolean _
    , ByVal is5BidAsk As Boolean _
    , ByVal isOpt_Price As Boolean _
    , ByVal isFF_Price As Boolean _
    , ByVal isFunctionKey As Boolean _
    , ByVal isAlertOrder As Boolean _
    , ByVal isStopLimit As Boolean _
    , ByVal isAutoOCO As Boolean)

        Try

            'if it is HSI/HHI return
            If contract = "HSI" Or contract = "HHI" Then
                Exit Sub
            End If

            'current in popup10depth 
            If PopUp10Depth_initialize Then
                ' PopUpSeries is walked from 1 to Count. Any popup showing this contract ends the
                ' method at once.
                If PopUp10Depth.PopUpSeries.Count = 0 Then
                Else
                    Dim popUp10Contract As PopUp10Depth
                    Dim loopCounter As Integer
                    For loopCounter = 1 To PopUp10Depth.PopUpSeries.Count
                        popUp10Contract = PopUp10Depth.PopUpSeries(loopCounter)
                        If popUp10Contract.contract = contract Then
                            Exit Sub
                        End If
                    Next
                End If
            End If


            'current in monitor contract
            If contract = FastTrade_MonitorContract Then
                Exit Sub
            End If

            Dim bAllowRemove As Boolean

            Dim loopCounter2 As Long
            Dim loopCounter3 As Long

            bAllowRemove = True

            'check the isMarketData
            If bAllowRemove = True Then
                If Not isMarketData Then
                    Dim rowIndex As Long
                    With fgMarketData
                        ' A market data row whose column 0 exactly equals the code keeps the
                        ' contract. "Calc. " rows do not match here.
                        For rowIndex = 1 To fgMarketData.Rows - 1

                            If fgMarketData.TextMatrix(rowIndex, 0) = contract Then

                                bAllowRemove = False
                                Exit For

                            End If
                        Next
                    End With

                End If
            End If

            'check fav contract
            If bAllowRemove = True Then
                For loopCounter2 = 1 To ContractInformation.activeContractsColl.Count

                    ' A contract listed in defaultContracts is kept.
                    If isObjectContainedInCollection(defaultContracts, contract) Then
                        bAllowRemove = False
                        Exit For
                    End If

                Next
            End If


            'check the is5BidAsk
            If Not is5BidAsk Then
                If bAllowRemove = True Then
                    ' The contract now shown in the bid/ask grid is kept.
                    If contract.Equals(ContractInformation.fgBidAndAskCurrentContract) Then
                        bAllowRemove = False
                    End If
                End If
            End If


            'check if it is on alert order
            If Not isAlertOrder Then
                If bAllowRemove = True Then
                    For loopCounter2 = 1 To alertOrdersCollection.Count
                        If contract = alertOrdersCollection(loopCounter2).contract Then
                            bAllowRemove = False
                            Exit For
                        End If
                    Next
                End If
            End If


            'check if it is on StopLimitOrders
            If Not isStopLimit Then
                If bAllowRemove = True Then
                    For loopCounter2 = 1 To stopLimitOrdersCollection.Count
                        ' A stop-limit order keeps the contract whether it is the order's
                        ' condition contract or its order contract.
                        If contract = stopLimitOrdersCollection(loopCounter2).conditionContract _
                        Or contract = stopLimitOrdersCollection(loopCounter2).orderContract Then
                            bAllowRemove = False
                            Exit For
                        End If
                    Next
                End If
            End If


            'check if it is in autooco
            If Not isAutoOCO Then
                If bAllowRemove = True Then
                    For Each c As OCO In autoOCOCollection
                        If contract = c.contract Then
                            bAllowRemove = False
                            Exit For
                        End If
                    Next
                End If
            End If

            'always keep the index in contract info
            If bAllowRemove Then
                ' Index contracts are always kept, whatever the flags say.
                If ContractInformation.isIndex(contract) Then
                    bAllowRemove = False
                End If
            End If

            'check if it is a call option in optFavContract
            If Not isOpt_Price Then
                If bAllowRemove Then
                    With fgOpt_PriceGrid
                        ' The option price grid is searched from row 2, in columns 13 and 14. A
                        ' match in either column keeps the contract.
                        For loopCounter3 = 2 To .Rows - 1
                            If .TextMatrix(loopCounter3, 13) = contract Then
                                bAllowRemove = False
                                Exit For
                            End If
                            If .TextMatrix(loopCounter3, 14) = contract Then
                                bAllowRemove = False
                                Exit For
                            End If
                        Next
                    End With
                End If
            End If

            'check if there is no call option within the day
            If Not isOpt_Price Then
                If bAllowRemove Then
                    With fgOpt_Price
                        ' Only cell (1, 0) of fgOpt_Price is compared.
                        If .TextMatrix(1, 0) = contract Then
                            bAllowRemove = False
                        End If
                    End With
                End If
            End If


            'check if it is a FF contract in optFFContract
            If bAllowRemove Then
                If Not isFF_Price Then
                    With fgFF_Price
                        ' Column 14 of every fgFF_Price data row is compared. The loop has no
                        ' early exit, so it always scans all rows.
                        For loopCounter3 = 1 To .Rows - 1
                            If .TextMatrix(loopCounter3, 14) = contract Then
                                bAllowRemove = False
                            End If
                        Next
                    End With
                End If
            End If

            ' Called with both True and False. What happens to the contract either way is up to
            ' delMonitorContract.
            delMonitorContract(contract, bAllowRemove)
        Catch ex As Exception
            writeErrorLog("frmMain", "removeUnusedContract", ex, " contract: " & contract, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to a click on a data row. It may point the chart at the row's contract. For tradable
    ''' rows it fills the order-entry code, price and quantity, updates the bid/ask grid and the
    ''' display contract, and passes the order fields on to the order-entry popup.
    ''' </summary>
    Private Sub fgMarketData_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgMarketData.ClickEvent

        Dim theoPrice As Double
        Dim markup As Integer
        Dim b_s As Integer
        Dim updateChartDelegate As frmMain.chartRedrawDelegate
        Try
            With fgMarketData
                If .Row > 0 Then


                    If Not IsNothing(.TextMatrix(.Row, 0)) Then

                        ' Only defaultContracts entries and HSI_INDEX change the chart.
                        ' chartRedraw is queued with BeginInvoke, so it runs after this handler
                        ' returns.
                        If isObjectContainedInCollection(defaultContracts, .TextMatrix(.Row, 0)) _
                        OrElse .TextMatrix(.Row, 0) = "HSI_INDEX" Then

                            chartCurrentContract = .TextMatrix(.Row, 0)
                            cboChart_Contract.SelectedItem = .TextMatrix(.Row, 0)

                            updateChartDelegate = New chartRedrawDelegate(AddressOf chartRedraw)
                            Me.BeginInvoke(updateChartDelegate, New Object() {chartCurrentContract})

                        End If

                    End If

                    ' Index rows and "Calc" rows are never copied into order entry. Because And
                    ' does not short-circuit, both conditions are always evaluated.
                    If Not ContractInformation.isIndex(.TextMatrix(.Row, 0)) And Not Strings.Left(.TextMatrix(.Row, 0), 4) = "Calc" Then
                        txtCode.Text = .TextMatrix(.Row, 0)
                        Call change5BidAskPriceGrid(.TextMatrix(.Row, 0))
                        changeDisplayContract(.TextMatrix(.Row, 0))

                        ' When chkEnterOrder_AO is checked, price and quantity are left alone, but
                        ' they are still passed to the popup below.
                        If Not chkEnterOrder_AO.Checked Then
                            If IsNumeric(.TextMatrix(.Row, idCol_LastTradePrice)) Then

                                'Based on the system parameter as mark up price 
                                If ContractInformation.getContractTradeType(.TextMatrix(.Row, 0)) = 1 Then
                                    b_s = 1
                                Else
                                    b_s = 0
                                End If

                                ' With markup on and a bid or ask cell clicked, the price is that
                                ' cell plus or minus orderMarkup. For example, with orderMarkup 2
                                ' and b_s 1, a bid of 21500 gives 21498 and an ask of 21502 gives
                                ' 21504. A non-numeric cell gives "0".
                                If (orderIsMarkUp And (.Col = idCol_BestBidPrice Or .Col = idcol_BestAskPrice)) Then
                                    If .Col = idCol_BestBidPrice And IsNumeric(.TextMatrix(.Row, idCol_BestBidPrice)) Then
                                        markup = CInt(orderMarkup * b_s * -1)
                                        theoPrice = fgMarketData.TextMatrix(.Row, idCol_BestBidPrice)
                                    ElseIf .Col = idcol_BestAskPrice And IsNumeric(.TextMatrix(.Row, idcol_BestAskPrice)) Then
                                        markup = CInt(orderMarkup * b_s)
                                        theoPrice = fgMarketData.TextMatrix(.Row, idcol_BestAskPrice)
                                    Else
                                        theoPrice = 0
                                        markup = 0
                                    End If
                                    txtEnterOrder_Price.Text = Format(theoPrice + markup, "#0")
                                Else
                                    ' Otherwise the last trade price is used, and a price of zero
                                    ' or below shows "0".
                                    Dim tempPrice = CDbl(.TextMatrix(.Row, idCol_LastTradePrice))
                                    If tempPrice > 0 Then
                                        txtEnterOrder_Price.Text = Format(tempPrice, "#0")
                                    Else
                                        txtEnterOrder_Price.Text = "0"
                                    End If

                                End If


                                txtEnterOrder_Quantity.Text = orderDefaultQuantity
                            Else
                                ' A row with no numeric last price clears both order fields.
                                txtEnterOrder_Price.Text = ""
                                txtEnterOrder_Quantity.Text = ""
                            End If

                        End If


                        PassValueToPopUp_EnterOrder(txtCode.Text, txtEnterOrder_Price.Text, txtEnterOrder_Quantity.Text)

                    End If

                End If
            End With


        Catch ex As Exception
            writeErrorLog("frmMain", "fgMarketData_ClickEvent", ex, "", "", False)
        End Try

    End Sub


    Private Sub fgMarketData_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgMarketData.SelChange
    End Sub


End Class
