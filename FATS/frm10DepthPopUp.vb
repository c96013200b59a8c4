' Shows a pop-up window with ten levels of market depth and a summary price row for one contract,
' picked by typing a code or through the contract search form. Each instance registers with
' PopUp10Depth under a key taken from the shared Depth10_Key counter. Contract_Global holds the
' request key of the contract being watched; switching contracts records the new key through
' ChangeMonitorContract and passes the old one to removeUnusedContract. Full redraws read
' getActiveContract, while the two RefreshByField methods apply single-field updates, move
' themselves onto the UI thread and ignore keys other than Contract_Global. Clicking either grid
' copies the contract and a price into the main form's order entry fields.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Timers
Public Class frm10DepthPopUp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Guards the column, row and font rescaling in the SizeChanged handler. Resizes that happen
    ''' before Load only stretch the grids to the client width.
    ''' </summary>
    Dim FinishFormLoad As Boolean = False
    Dim FixColWidth As Double = 1.50528 '4.167 / 112.5 needed to update if size is changed, constant 
    Dim FixRowHeight As Double = 15 '30/2 half since there are two rows, needed to update if size is changed, constant 
    Dim FixFormHeight As Integer = 150
    ''' <summary>
    ''' Equals ten times FixColWidth. The ten depth columns each get Width * FixColWidth, and the
    ''' seven price columns share Width * FixPriceColWidth, so both grids span the same total width.
    ''' </summary>
    Dim FixPriceColWidth As Double = 15.0528 ' This is just a FixRatio (relatively to form width) for lblPriceColWidth which is 14% of Form width
    ''' <summary>
    ''' The seven price column ratios (three of 0.1614, three of 0.110526, one of 0.1842105) add up
    ''' to about 1.0. The price columns therefore split FixPriceColWidth * Width almost exactly.
    ''' </summary>
    Dim FixRatio_1380 As Double = 0.1614 ' (1 - 6*945/1380)/2 
    Dim FixRatio_945 As Double = 0.110526 '1/9.5 since 0.105 =  1/9.5 and Widht : Height = 9.5
    Dim FixRatio_1575 As Double = 0.1842105 ' (1 - 4*945/1575 - 1 *945/7325)
    ''' <summary>
    ''' Set only in the Closing handler. The refresh methods check it so updates queued for a
    ''' closing window do nothing.
    ''' </summary>
    Dim isFormClosing As Boolean
    ''' <summary>
    ''' Request key of the contract this window currently shows, or "" when none. Incoming field
    ''' updates are compared against it, and it is handed to removeUnusedContract whenever it is
    ''' replaced or the window closes.
    ''' </summary>
    Dim Contract_Global As String

    ' this one is for 10 depth top left, which is stored Key
    Dim MyPopUp_Key As Integer

    Private Sub frm10DepthPopUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set before any layout work, so resizes from here on rescale fonts and columns as well as
        ' widths.
        FinishFormLoad = True
        isFormClosing = False
        ' Depth10_Key is a shared counter that only ever grows, so each window gets a new key even
        ' after others have closed. PopUp10Depth_Counter is decremented again in the Closing
        ' handler.
        Depth10_Key = Depth10_Key + 1
        PopUp10Depth_Counter = PopUp10Depth_Counter + 1
        Dim p10D As PopUp10Depth = New PopUp10Depth
        p10D.AddNew(Me, Depth10_Key)
        ' Kept so later ChangeMonitorContract and PopUpClosing calls address this window's entry.
        MyPopUp_Key = Depth10_Key
        ' Grid layouts: title rows fixed, price and depth rows not.
        fgPriceTitle.Cols = 7 : fgPriceTitle.Rows = 1
        ' The price and depth grids have no fixed rows, so their data starts at row 0. The title
        ' grids carry the headers separately.
        fgPrice.Cols = 7 : fgPrice.Rows = 1 : fgPrice.FixedRows = 0
        fgBidAndAskTitle.Cols = 10 : fgBidAndAskTitle.Rows = 1
        ' Row 0 of fgBidAndAsk holds prices and row 1 holds quantities; this layout is relied on
        ' by the refresh methods and the click handler.
        fgBidAndAsk.Cols = 10 : fgBidAndAsk.Rows = 2 : fgBidAndAsk.FixedRows = 0
        initialize_Component()
        ' The timer keeps firing until Contract_Global has been set, then fills both grids once
        ' and turns itself off.
        TimerRefreshatFormLoad.Enabled = True
    End Sub

    Private Sub initialize_Component()
        lblID.Text = langString(239)
        btnSearchContract.Text = langString(240)
        btnDisplayContract.Text = langString(241)
        Me.Text = langString(889)
        CBox_OnTop.Text = langString(898)
        With fgPriceTitle
            Try
                ' Painting is suspended while headers are written. The Finally block restores it
                ' even if a langString lookup throws, so the grid is not left unpainted.
                .Redraw = False

                .set_TextMatrix(0, 0, langString(875))
                .set_TextMatrix(0, 1, langString(242))
                .set_TextMatrix(0, 2, langString(243))
                .set_TextMatrix(0, 3, langString(244))
                .set_TextMatrix(0, 4, langString(252))
                .set_TextMatrix(0, 5, langString(253))
                .set_TextMatrix(0, 6, langString(254))

            Catch ex As Exception
                writeErrorLog("frm10DepthPopUp", "initializeComponent", ex, "fgPriceTitle")
            Finally
                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End Try
        End With
        With fgBidAndAskTitle
            Try
                .Redraw = False

                .set_TextMatrix(0, 0, langString(257))
                .set_TextMatrix(0, 1, langString(258))
                .set_TextMatrix(0, 2, langString(259))
                .set_TextMatrix(0, 3, langString(260))
                .set_TextMatrix(0, 4, langString(261))
                .set_TextMatrix(0, 5, langString(262))
                .set_TextMatrix(0, 6, langString(263))
                .set_TextMatrix(0, 7, langString(264))
                .set_TextMatrix(0, 8, langString(265))
                .set_TextMatrix(0, 9, langString(266))

            Catch ex As Exception
                writeErrorLog("frm10DepthPopUp", "initializeComponent", ex, "fgBidAndAskTitle")
            Finally
                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End Try
        End With
        With fgBidAndAsk
            .Redraw = False
            ' Gives columns 0–4 and columns 5–9 different text colours across both rows, and gives
            ' row 0 its own background colour.
            .let_Cell(VSFlex7N.CellPropertySettings.flexcpForeColor, 0, 0, 1, 4, 192)
            .let_Cell(VSFlex7N.CellPropertySettings.flexcpForeColor, 0, 5, 1, 9, 12582912)
            .let_Cell(VSFlex7N.CellPropertySettings.flexcpBackColor, 0, 0, 0, 9, 11789567)

            ' Makes the quantity row match the current cell height. SizeChanged later splits the
            ' grid height evenly between the two rows.
            .set_RowHeight(1, .CellHeight)
            .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
        End With

    End Sub
    Sub frm10DepthPopUp_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        fgBidAndAskTitle.Size = New Size(ClientSize.Width, fgBidAndAskTitle.Height)
        ' The depth grid absorbs all vertical growth. With a client height of 150 it is 52 high;
        ' at 170 it becomes 72.
        fgBidAndAsk.Size = New Size(ClientSize.Width, 52 + (ClientSize.Height - FixFormHeight))
        fgPriceTitle.Size = New Size(ClientSize.Width, fgPriceTitle.Height)
        fgPrice.Size = New Size(ClientSize.Width, fgPrice.Height)

        If FinishFormLoad Then

            ' Fonts step up with grid width. At 300 wide, the bid/ask fonts become 8 and 7 and the
            ' price fonts are left alone. At 450, all four are set to 10/10/8/8. At 420, the inner
            ' check then lowers the titles to 8 and 7.
            If fgBidAndAsk.Width < 375 Then
                fgBidAndAsk.FontSize = 8
                fgBidAndAskTitle.FontSize = 7
            ElseIf (fgBidAndAsk.Width > 375 And fgBidAndAsk.Width < 500) Or (fgBidAndAsk.Height < 35) Then
                fgBidAndAsk.FontSize = 10
                If fgBidAndAsk.Width > 375 And fgBidAndAsk.Width < 500 Then
                    fgBidAndAskTitle.FontSize = 10
                    fgPrice.FontSize = 8
                    fgPriceTitle.FontSize = 8
                End If

                If (fgBidAndAsk.Width > 375 And fgBidAndAsk.Width < 447) Then

                    fgBidAndAskTitle.FontSize = 8
                    fgPriceTitle.FontSize = 7
                End If
            ElseIf (fgBidAndAsk.Width > 500 And fgBidAndAsk.Width < 568) Or (fgBidAndAsk.Height < 41) Then
                fgBidAndAsk.FontSize = 12
                If fgBidAndAsk.Width > 500 And fgBidAndAsk.Width < 568 Then
                    fgBidAndAskTitle.FontSize = 12
                    fgPrice.FontSize = 10
                    fgPriceTitle.FontSize = 10
                End If
            ElseIf fgBidAndAsk.Width >= 568 Then
                fgBidAndAsk.FontSize = 14.25
                If fgBidAndAsk.Width > 568 Then
                    fgBidAndAskTitle.FontSize = 14.25
                    fgPrice.FontSize = 12
                    fgPriceTitle.FontSize = 12
                End If
            End If

            With fgBidAndAsk
                Dim j As Integer
                For j = 0 To 9
                    ' Example: a 600-wide grid gives each of the ten columns 600 * 1.50528 =
                    ' 903.168 width units.
                    .set_ColWidth(j, (fgBidAndAsk.Size.Width) * FixColWidth)
                Next j
                ' Each of the two rows takes half of Height * FixRowHeight; a grid 40 high gets 40
                ' * 15 / 2 = 300 per row.
                .set_RowHeight(0, (fgBidAndAsk.Size.Height) * (FixRowHeight) / 2)
                .set_RowHeight(1, (fgBidAndAsk.Size.Height) * (FixRowHeight) / 2)


            End With
            With fgBidAndAskTitle
                Dim j As Integer
                For j = 0 To 9
                    ' Sized from fgBidAndAsk rather than from the title grid's own width, so
                    ' headers stay aligned with the data columns below them.
                    .set_ColWidth(j, (fgBidAndAsk.Size.Width) * FixColWidth)
                Next j
                .set_RowHeight(0, 375)

            End With
            With fgPriceTitle
                ' Example at 600 wide: 600 * 15.0528 = 9031.68 is split into about 1457.7 for each
                ' 0.1614 column, 998.2 for each 0.110526 column and 1663.7 for the last column.
                .set_ColWidth(0, (fgPriceTitle.Size.Width) * (FixPriceColWidth) * FixRatio_1380)
                .set_ColWidth(1, (fgPriceTitle.Size.Width) * (FixPriceColWidth) * FixRatio_945)
                .set_ColWidth(2, (fgPriceTitle.Size.Width) * (FixPriceColWidth) * FixRatio_945)
                .set_ColWidth(3, (fgPriceTitle.Size.Width) * (FixPriceColWidth) * FixRatio_945)
                .set_ColWidth(4, (fgPriceTitle.Size.Width) * (FixPriceColWidth) * FixRatio_1380)
                .set_ColWidth(5, (fgPriceTitle.Size.Width) * (FixPriceColWidth) * FixRatio_1380)
                .set_ColWidth(6, (fgPriceTitle.Size.Width) * (FixPriceColWidth) * FixRatio_1575)


                .set_RowHeight(0, 330)

            End With
            With fgPrice
                ' Uses the same ratios as fgPriceTitle so each value sits under its header.
                .set_ColWidth(0, (fgPrice.Size.Width) * (FixPriceColWidth) * FixRatio_1380)
                .set_ColWidth(1, (fgPrice.Size.Width) * (FixPriceColWidth) * FixRatio_945)
                .set_ColWidth(2, (fgPrice.Size.Width) * (FixPriceColWidth) * FixRatio_945)
                .set_ColWidth(3, (fgPrice.Size.Width) * (FixPriceColWidth) * FixRatio_945)
                .set_ColWidth(4, (fgPrice.Size.Width) * (FixPriceColWidth) * FixRatio_1380)
                .set_ColWidth(5, (fgPrice.Size.Width) * (FixPriceColWidth) * FixRatio_1380)
                .set_ColWidth(6, (fgPrice.Size.Width) * (FixPriceColWidth) * FixRatio_1575)
                .set_RowHeight(0, 330)
            End With

        End If
    End Sub

    Private Sub txtCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        ' change the bidand ask one
        Dim tempStr As String

        Try
            ' Runs on every key press. Only an Enter key goes on to switch the contract.
            advancedUpdateTextBoxwWithPlusMinus(txtCode, e, 11, ALLRANGE, 0)
            If isEnter(e.KeyChar) Then
                ' Refresh the code to be like HSI1001, in contract is just #MHI09
                ' for update grid 
                If getContractTradeType(txtCode.Text) = 10 AndAlso AllowFFMonitor = False Then
                    MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    changeDisplayContract(Contract_Global)
                    Exit Sub
                End If
                If getContractTradeType(txtCode.Text) = 10 Then

                    Try

                        ' For type 10, the monitored key is built from the contract's market and
                        ' code. If the mapping lookup throws, the placeholder "---NOTHING" is
                        ' passed on instead of aborting the handler.
                        Dim tempMarket As String = CStr(FFContractToMarketMapping(txtCode.Text))
                        tempStr = generateFFRequestKey(tempMarket, txtCode.Text)
                    Catch ex As Exception
                        tempStr = "---NOTHING"
                    End Try

                Else
                    tempStr = txtCode.Text
                End If


                ' change5BidAskPriceGrid compares the new key with Contract_Global before
                ' ChangeMonitorContract overwrites it, so this call has to come first.
                change5BidAskPriceGrid(tempStr)
                fgBidAndAskRefreshByContract(tempStr)
                fgPriceRefreshByContract(tempStr)
                ChangeMonitorContract(tempStr)
                ' Runs last, so the text box and title show the displayable contract name rather
                ' than the request key.
                changeDisplayContract(tempStr)
            End If

        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "txtCode_KeyPress", ex)
        End Try
    End Sub

    Private Sub changeDisplayContract(ByVal contractName As String)
        Try
            ' Turns a type 10 request key back into its contract code before display, so the user
            ' never sees the generated key.
            If getContractTradeType(contractName) = 10 Then contractName = getFFContract(contractName) ' fgBidAndAskRefreshByContract_TimeDelegate has already checked that contractName is either a local contract or local FF
            txtCode.Text = contractName
            ' The window title shows the full description of the contract.
            Me.Text = generateFullContractDetailsFromContractCode(contractName)
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "changeDisplayContract", ex, contractName)
        End Try

    End Sub
    'change each cell of 5 bid and ask according to contract selected
    Public Sub change5BidAskPriceGrid(ByRef contract As String)
        Try


            'if contract is not in collection, then displayContract empty

            If isObjectContainedInCollection(tradeContractsColl, contract) OrElse isObjectContainedInCollection(tradeContractsFF, getFFContract(contract)) Then

                ' Re-entering the contract already shown does nothing here. Contract_Global itself
                ' is not updated in this method; callers do that through ChangeMonitorContract
                ' afterwards.
                If Not contract.Equals(Contract_Global) Then
                    ' remove the previous one if not empty
                    ' update 5 bid and ask price grid name

                    addMonitorContract(contract)
                    If Contract_Global <> "" Then
                        modFrmMain.removeUnusedContract(Contract_Global)
                    End If
                    lblBidAskCurrentContract.Text = generateFullContractDetailsFromContractCode(contract)
                    fgBidAndAskRefreshByContract(contract)
                    fgPriceRefreshByContract(contract)
                    ' the txtcode will be empty in case selected row is empty, reset it  
                    txtCode.Text = contract
                    ' Codes starting with "MHI" get different header texts and colour for the two
                    ' best-price columns 4 and 5; any other code resets them.
                    If Microsoft.VisualBasic.Left(contract, 3).Equals("MHI") Then
                        With fgBidAndAskTitle
                            .Redraw = False
                            .set_TextMatrix(0, 4, langString(113))
                            .set_TextMatrix(0, 5, langString(114))
                            .let_Cell(VSFlex7N.CellPropertySettings.flexcpForeColor, 0, 4, 0, 5, 96)
                            .Redraw = VSFlex7N.RedrawSettings.flexRDDirect

                        End With
                    Else
                        With fgBidAndAskTitle
                            .Redraw = False
                            .set_TextMatrix(0, 4, langString(111))
                            .set_TextMatrix(0, 5, langString(112))
                            .let_Cell(VSFlex7N.CellPropertySettings.flexcpForeColor, 0, 4, 0, 5, 0)
                            .Redraw = True

                        End With
                    End If

                End If
            Else
                ' Unknown contract: the old one is released, the key cleared, and every depth and
                ' price cell shown as "-".
                If Contract_Global <> "" Then
                    modFrmMain.removeUnusedContract(Contract_Global)
                End If
                Contract_Global = ""

                lblBidAskCurrentContract.Text = "..."
                With fgBidAndAsk
                    .Redraw = False
                    For ii As Integer = 0 To 1
                        For jj As Integer = 0 To 9
                            .set_TextMatrix(ii, jj, "-")
                        Next jj
                    Next ii
                    .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                End With
                With fgPrice
                    .Redraw = False
                    For jj As Integer = 0 To 6
                        .set_TextMatrix(0, jj, "-")

                    Next jj
                    .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                End With
                ' The message shown depends on whether the rejected code is type 10 or not.
                If getContractTradeType(contract) = 10 Then
                    MessageBox.Show(langString(772), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(langString(34), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            End If
        Catch ex As Exception

            writeErrorLog("frm10DepthPopUp", "change5BidAskPriceGrid", ex)

        End Try
    End Sub

    Private Sub fgBidAndAskRefreshByContract(ByRef contractName As String)
        Try
            Dim tempContract As ContractInformation
            ' If no active contract record exists yet, the grid is left as it is. Later field
            ' updates or the load timer fill it in.
            tempContract = getActiveContract(contractName)
            If IsNothing(tempContract) Then
            Else
                With fgBidAndAsk
                    .Redraw = False
                    ' Row 0 runs from the B_ fields in reverse (level 5 in column 0 to level 1 in
                    ' column 4), then the A_ fields from level 1 in column 5 to level 5 in column
                    ' 9. Row 1 repeats this for quantities.
                    .set_TextMatrix(0, 0, CStr(tempContract.contractB_P_5))
                    .set_TextMatrix(0, 1, CStr(tempContract.contractB_P_4))
                    .set_TextMatrix(0, 2, CStr(tempContract.contractB_P_3))
                    .set_TextMatrix(0, 3, CStr(tempContract.contractB_P_2))
                    ' A stored price of 99999 in either best-price cell is displayed as the text
                    ' "AO" instead of the number.
                    If tempContract.contractB_P_1 = 99999 Then
                        .set_TextMatrix(0, 4, "AO")
                    Else
                        .set_TextMatrix(0, 4, CStr(tempContract.contractB_P_1))
                    End If
                    If tempContract.contractA_P_1 = 99999 Then
                        .set_TextMatrix(0, 5, "AO")
                    Else
                        .set_TextMatrix(0, 5, CStr(tempContract.contractA_P_1))
                    End If
                    .set_TextMatrix(0, 6, CStr(tempContract.contractA_P_2))
                    .set_TextMatrix(0, 7, CStr(tempContract.contractA_P_3))
                    .set_TextMatrix(0, 8, CStr(tempContract.contractA_P_4))
                    .set_TextMatrix(0, 9, CStr(tempContract.contractA_P_5))

                    .set_TextMatrix(1, 0, CStr(tempContract.contractB_Q_5))
                    .set_TextMatrix(1, 1, CStr(tempContract.contractB_Q_4))
                    .set_TextMatrix(1, 2, CStr(tempContract.contractB_Q_3))
                    .set_TextMatrix(1, 3, CStr(tempContract.contractB_Q_2))
                    .set_TextMatrix(1, 4, CStr(tempContract.contractB_Q_1))
                    .set_TextMatrix(1, 5, CStr(tempContract.contractA_Q_1))
                    .set_TextMatrix(1, 6, CStr(tempContract.contractA_Q_2))
                    .set_TextMatrix(1, 7, CStr(tempContract.contractA_Q_3))
                    .set_TextMatrix(1, 8, CStr(tempContract.contractA_Q_4))
                    .set_TextMatrix(1, 9, CStr(tempContract.contractA_Q_5))
                    .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                End With
            End If

        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "fgBidAndAskRefreshByContract", ex)
        End Try
    End Sub

    Private Sub fgPriceRefreshByContract(ByRef contractName As String)
        Try
            Dim tempContract As ContractInformation
            ' Called from a non-UI thread, the method queues itself onto the grid's thread with
            ' BeginInvoke and returns at once. The real work runs when it is re-entered on the UI
            ' thread.
            If fgPrice.InvokeRequired Then
                Dim d As New fgPriceRefreshByContractDelegate(AddressOf fgPriceRefreshByContract)
                fgPrice.BeginInvoke(d, New Object() {contractName})
            Else
                ' Checked only on the UI thread path, so a call queued before closing still exits
                ' once it runs.
                If isFormClosing Or modFrmMain.isFormClosing Then Exit Sub
                tempContract = getActiveContract(contractName)
                If IsNothing(tempContract) Then
                Else
                    Dim fg As AxVSFlex7N.AxVSFlexGrid
                    fg = fgPrice
                    With fg

                        .Redraw = False
                        ' Column order matches the price header set in initialize_Component:
                        ' previous close, open, high, low, last, volume, turnover.
                        .set_TextMatrix(0, 0, CStr(tempContract.contractPrevClose))
                        .set_TextMatrix(0, 1, CStr(tempContract.contractOpen))
                        .set_TextMatrix(0, 2, CStr(tempContract.contractHigh))
                        .set_TextMatrix(0, 3, CStr(tempContract.contractLow))
                        .set_TextMatrix(0, 4, CStr(tempContract.contractLast))
                        .set_TextMatrix(0, 5, CStr(tempContract.contractVolume))
                        .set_TextMatrix(0, 6, CStr(tempContract.contractTurnover))


                        .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                    End With
                End If
            End If
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "fgPriceRefreshByContract", ex)
        End Try
    End Sub

    ' this will be use for dynamic update the bid and ask one (row by row)
    Public Delegate Sub fgBidAndAskRefreshByFieldDelegate(ByVal Key As String, ByVal Fid As Integer, ByVal Value As String)
    Public Sub fgBidAndAskRefreshByField(ByVal Key As String, ByVal Fid As Integer, ByVal Value As String)
        Try
            ' Checked before the key comparison and again when the call is re-entered on the UI
            ' thread after BeginInvoke.
            If isFormClosing Or modFrmMain.isFormClosing Then Exit Sub
            ' Updates for any contract other than the one shown are dropped.
            If Contract_Global.Equals(Key) Then
                If fgBidAndAsk.InvokeRequired Then
                    Dim d As New fgBidAndAskRefreshByFieldDelegate(AddressOf fgBidAndAskRefreshByField)
                    fgBidAndAsk.BeginInvoke(d, New Object() {Key, Fid, Value})
                Else
                    Dim fg As AxVSFlex7N.AxVSFlexGrid

                    fg = fgBidAndAsk

                    With fg
                        .Redraw = False
                        ' Fid 18–22 fill price columns 4 down to 0, Fid 23–27 fill price columns
                        ' 5–9, Fid 28–32 fill quantity columns 4 down to 0, and Fid 33–37 fill
                        ' quantity columns 5–9. Any other Fid changes nothing. Value is written as
                        ' given, without the 99999-to-"AO" substitution used in the full refresh.
                        Select Case Fid
                            Case 22
                                .set_TextMatrix(0, 0, Value)
                            Case 21
                                .set_TextMatrix(0, 1, Value)
                            Case 20
                                .set_TextMatrix(0, 2, Value)
                            Case 19
                                .set_TextMatrix(0, 3, Value)
                            Case 18
                                .set_TextMatrix(0, 4, Value)
                            Case 23
                                .set_TextMatrix(0, 5, Value)
                            Case 24
                                .set_TextMatrix(0, 6, Value)
                            Case 25
                                .set_TextMatrix(0, 7, Value)
                            Case 26
                                .set_TextMatrix(0, 8, Value)
                            Case 27
                                .set_TextMatrix(0, 9, Value)
                            Case 32
                                .set_TextMatrix(1, 0, Value)
                            Case 31
                                .set_TextMatrix(1, 1, Value)
                            Case 30
                                .set_TextMatrix(1, 2, Value)
                            Case 29
                                .set_TextMatrix(1, 3, Value)
                            Case 28
                                .set_TextMatrix(1, 4, Value)
                            Case 33
                                .set_TextMatrix(1, 5, Value)
                            Case 34
                                .set_TextMatrix(1, 6, Value)
                            Case 35
                                .set_TextMatrix(1, 7, Value)
                            Case 36
                                .set_TextMatrix(1, 8, Value)
                            Case 37
                                .set_TextMatrix(1, 9, Value)
                        End Select
                        .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                    End With
                    ' Each depth update also redraws the whole price row from the stored contract
                    ' record.
                    fgPriceRefreshByContract(Key)
                End If

            End If
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "fgBidAndAskRefreshByField", ex)
        End Try
    End Sub

    Public Delegate Sub fgPriceRefreshByFieldDelegate(ByVal Key As String, ByVal Fid As Integer, ByVal Value As String)
    Public Sub fgPriceRefreshByField(ByVal Key As String, ByVal Fid As Integer, ByVal Value As String)
        Try
            If isFormClosing Or modFrmMain.isFormClosing Then Exit Sub


            ' Same key filter as the depth grid. Unlike there, the closing check here is done
            ' again after re-entry only because the method starts with it.
            If Contract_Global = Key Then

                If fgPrice.InvokeRequired Then
                    Dim d As New fgPriceRefreshByFieldDelegate(AddressOf fgPriceRefreshByField)
                    fgPrice.BeginInvoke(d, New Object() {Key, Fid, Value})
                Else
                    Dim fg As AxVSFlex7N.AxVSFlexGrid

                    fg = fgPrice
                    With fg

                        .Redraw = False
                        ' Fid 12, 13, 41, 11, 16 and 17 fill columns 1 to 6 in that order. Column
                        ' 0 is only filled by fgPriceRefreshByContract.
                        Select Case Fid
                            Case 12
                                .set_TextMatrix(0, 1, Value)

                            Case 13
                                .set_TextMatrix(0, 2, Value)

                            Case 41
                                .set_TextMatrix(0, 3, Value)

                            Case 11
                                .set_TextMatrix(0, 4, Value)

                            Case 16
                                .set_TextMatrix(0, 5, Value)

                            Case 17
                                .set_TextMatrix(0, 6, Value)

                        End Select

                        .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                    End With

                End If

            End If

        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "fgPriceRefreshByField", ex)
        End Try
    End Sub

    Private Sub btnSearchContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchContract.Click

        ' The search form is obtained through getInstance. The delegate registered here is what
        ' calls notifiedFromSearchContract with the user's choice.
        Dim frmSC As frmSearchContract = frmSearchContract.getInstance()
        frmSC.TopMost = True
        frmSC.whenThisFormClose = New frmSearchContract.onFormSearchContractClose(AddressOf notifiedFromSearchContract)
        ' The initiator value comes back as searchFrom, so the Select Case in
        ' notifiedFromSearchContract handles only searches started from this window.
        frmSC.initiator = searchFrom10Depth
        frmSC.Show()

    End Sub
    Private Sub notifiedFromSearchContract(ByVal searchFrom As String, ByVal localForeign As Integer, ByVal rawContractName As String)

        Try
            Dim marketCode As String
            Dim selectedContactName As String
            Dim tmpFGBidAndAskRequestKey As String
            ' localForeign 1 uses the raw name as both display name and request key. For 2, the
            ' raw text is split at its last "/", e.g. "MKT/ABC" gives market "MKT" and name "ABC",
            ' and the key is built from both.
            If localForeign = 1 Then
                selectedContactName = rawContractName
                tmpFGBidAndAskRequestKey = selectedContactName
            ElseIf localForeign = 2 Then
                selectedContactName = rawContractName.Substring(rawContractName.LastIndexOf("/") + 1)
                marketCode = rawContractName.Substring(0, rawContractName.LastIndexOf("/"))
                tmpFGBidAndAskRequestKey = generateFFRequestKey(marketCode, selectedContactName)
            End If
            Select Case searchFrom
                Case searchFrom10Depth

                    If getContractTradeType(selectedContactName) = 10 AndAlso AllowFFMonitor = False Then
                        MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        changeDisplayContract(Contract_Global)
                        Exit Sub
                    End If

                    If isObjectContainedInCollection(tradeContractsColl, selectedContactName) OrElse isObjectContainedInCollection(tradeContractsFF, getFFContract(selectedContactName)) Then
                        ChangeDisplayContractName(selectedContactName)
                        Dim tempContract As ContractInformation
                        ' A monitor entry is added only when no active contract record exists for
                        ' the key yet.
                        tempContract = getActiveContract(tmpFGBidAndAskRequestKey)
                        If IsNothing(tempContract) Then
                            addMonitorContract(tmpFGBidAndAskRequestKey)
                        End If

                        ' Releases the previous contract before Contract_Global is overwritten, so
                        ' the old key is the one removed.
                        If Contract_Global <> "" Then
                            modFrmMain.removeUnusedContract(Contract_Global)
                        End If
                        txtCode.Text = selectedContactName
                        ' This path sets Contract_Global directly before calling
                        ' ChangeMonitorContract, unlike the text entry path, which relies on
                        ' ChangeMonitorContract alone.
                        Contract_Global = tmpFGBidAndAskRequestKey

                        ChangeMonitorContract(tmpFGBidAndAskRequestKey)

                        fgBidAndAskRefreshByContract(tmpFGBidAndAskRequestKey)
                        fgPriceRefreshByContract(tmpFGBidAndAskRequestKey)

                        changeDisplayContract(selectedContactName)

                    Else
                        If getContractTradeType(selectedContactName) = 10 Then

                            ' SGX FF Info (20031216) Invalid contract
                            MessageBox.Show(langString(772), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(langString(34), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
            End Select
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "notifiedFromSearchContract", ex)
        End Try

    End Sub

    Private Sub ChangeDisplayContractName(ByVal contract As String)

        lblBidAskCurrentContract.Text = generateFullContractDetailsFromContractCode(contract)

    End Sub
    Public Sub btnDisplayContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayContract.Click
        Dim tempStr As String

        Try
            ' Same steps as pressing Enter in txtCode; keep the two paths in step when changing
            ' either.
            If getContractTradeType(txtCode.Text) = 10 AndAlso AllowFFMonitor = False Then
                MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                changeDisplayContract(Contract_Global)
                Exit Sub
            End If
            If getContractTradeType(txtCode.Text) = 10 Then

                Try

                    Dim tempMarket As String = CStr(FFContractToMarketMapping(txtCode.Text))
                    tempStr = generateFFRequestKey(tempMarket, txtCode.Text)
                Catch ex As Exception
                    tempStr = "---NOTHING"
                End Try

            Else
                tempStr = txtCode.Text
            End If


            change5BidAskPriceGrid(tempStr)
            fgBidAndAskRefreshByContract(tempStr)
            fgPriceRefreshByContract(tempStr)
            ChangeMonitorContract(tempStr)
            changeDisplayContract(tempStr)


        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "btnDisplayContract_Click", ex)
        End Try
    End Sub

    Private Sub ChangeMonitorContract(ByVal contract As String)
        Try
            ' The only place besides notifiedFromSearchContract that moves Contract_Global to a
            ' new key. The PopUp10Depth entry registered at load is updated to match.
            Contract_Global = contract
            Dim p10D As PopUp10Depth = New PopUp10Depth
            p10D.ModifyMonitorContract(MyPopUp_Key, contract)
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "ChangeMonitorContract", ex)
        End Try

    End Sub

    Private Sub frm10DepthPopUp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'just need to refresh the global one 
        Try
            ' Set first, so updates already queued through BeginInvoke exit instead of writing to
            ' grids that are closing.
            isFormClosing = True
            PopUp10Depth_Counter = PopUp10Depth_Counter - 1
            Dim p10D As PopUp10Depth = New PopUp10Depth

            p10D.PopUpClosing(MyPopUp_Key)

            ' The contract's monitor entry is released only if this window was showing one.
            If Contract_Global <> "" Then modFrmMain.removeUnusedContract(Contract_Global)

        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "frm10DepthPopUp_Closing", ex)
        End Try

    End Sub


    ' change also accordingly for enter order 
    ' change also frmConditionMessage
    Private Sub fgBidAndAsk_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgBidAndAsk.ClickEvent
        Try

            With fgBidAndAsk
                ' The clicked contract is copied to the main form's order fields before any price
                ' is chosen.
                changeDisplayContract_frmMain(Contract_Global)

                displayActiveContracts()
                Dim multiplyer As Double

                'need to get multiplier for the enter order
                multiplyer = 1
                If Not modFrmMain.chkEnterOrder_AO.Checked Then
                    ' Both the clicked cell and the price cell above it must be numeric; otherwise
                    ' the order price and quantity are cleared.
                    If IsNumeric(.get_TextMatrix(.Row, .Col)) AndAlso IsNumeric(.get_TextMatrix(0, .Col)) Then
                        Dim Mark_Up As Double
                        If modFrmMain.txtEnterOrder_ID.Text.Length > 0 Then
                            Dim NewOrderTradeType As Integer
                            NewOrderTradeType = getContractTradeType(modFrmMain.txtEnterOrder_ID.Text)

                            If NewOrderTradeType = 1 Then
                                multiplyer = 1
                            Else
                                multiplyer = 0
                            End If

                            If orderIsMarkUp Then
                                ' With markup on, clicking a cell that reads 0 leaves Mark_Up at
                                ' its default of 0.
                                If CDbl(.get_TextMatrix(.Row, .Col)) = 0 Then
                                    'do nothing
                                Else
                                    Mark_Up = orderMarkup * multiplyer
                                End If
                            End If
                        Else
                            Mark_Up = 0
                        End If

                        Dim currentPrice As Double
                        ' The price always comes from row 0 of the clicked column, so clicking a
                        ' quantity cell fills in that level's price. The numeric check above
                        ' tests both the clicked cell and that price cell.
                        currentPrice = CDbl(.get_TextMatrix(0, .Col))

                        ' Columns 0–4 subtract the markup and columns 5–9 add it. Example: price
                        ' 100, markup 0.5, multiplier 1 gives 99.5 on the left side and 100.5 on
                        ' the right.
                        If .Col < 5 Then
                            ' cannot be less than 0 when it is not (Class A (orderTradeType)
                            If currentPrice - Mark_Up > 0 Or InStr(modFrmMain.txtEnterOrder_ID.Text, "/", CompareMethod.Text) > 0 Then
                                ' The number format is taken from the text of the price cell, so
                                ' the result keeps the grid's decimal places.
                                modFrmMain.txtEnterOrder_Price.Text = Format(currentPrice - Mark_Up, getAppropriateNumberFormat(.get_TextMatrix(0, .Col)))
                            Else
                                modFrmMain.txtEnterOrder_Price.Text = "0"
                            End If
                        Else
                            If currentPrice + Mark_Up > 0 Or InStr(modFrmMain.txtEnterOrder_ID.Text, "/", CompareMethod.Text) > 0 Then
                                modFrmMain.txtEnterOrder_Price.Text = Format(currentPrice + Mark_Up, getAppropriateNumberFormat(.get_TextMatrix(0, .Col)))
                            Else
                                modFrmMain.txtEnterOrder_Price.Text = "0"
                            End If

                        End If


                        modFrmMain.txtEnterOrder_Quantity.Text = orderDefaultQuantity
                        ' get the price 
                        ' also pass the mark up if IsMarkup is true
                        ' mark up will use the mutiplier as well ( if not WARRANT, MUTIPLY BY 0)

                    Else
                        modFrmMain.txtEnterOrder_Price.Text = ""
                        modFrmMain.txtEnterOrder_Quantity.Text = ""
                    End If

                End If
                ' Runs whether or not AO is checked, so the order pop-up always receives the
                ' current contract with whatever price and quantity the main form now holds.
                PassValueToPopUp_EnterOrder(Contract_Global, modFrmMain.txtEnterOrder_Price.Text, modFrmMain.txtEnterOrder_Quantity.Text)

            End With
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "fgBidAndAsk_SelChange", ex)

        End Try

    End Sub

    Private Sub fgPrice_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgPrice.ClickEvent

        Try

            With fgPrice
                changeDisplayContract_frmMain(Contract_Global)

                If Not modFrmMain.chkEnterOrder_AO.Checked Then
                    ' Whichever cell is clicked, the price comes from column 4 of the price row,
                    ' the last traded price.
                    If IsNumeric(.get_TextMatrix(0, 4)) Then

                        modFrmMain.txtEnterOrder_Price.Text = Format(CDbl(.get_TextMatrix(0, 4)), getAppropriateNumberFormat(.get_TextMatrix(0, 4)))
                    End If
                End If
                ' Clicking the price grid also sets the duplicate-skip option from
                ' orderRequireCheckDuplicate, which the depth grid click does not do.
                modFrmMain.chkSettings_SkipDuplicate.Checked = Not orderRequireCheckDuplicate
                modFrmMain.txtEnterOrder_Quantity.Text = orderDefaultQuantity

                PassValueToPopUp_EnterOrder(Contract_Global, modFrmMain.txtEnterOrder_Price.Text, modFrmMain.txtEnterOrder_Quantity.Text)

            End With
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "fgPrice_ClickEvent", ex)


        End Try

    End Sub
    ' only change ID, ALSO_AL, ALSO_SO, Stop Limt 
    Private Sub changeDisplayContract_frmMain(ByVal contractName As String)
        Try

            ' Type 10 keys are converted to the contract code so the main form's fields get a name
            ' they recognise.
            If getContractTradeType(contractName) = 10 Then contractName = getFFContract(contractName) ' In case that Enter Order is from #HSI^0808, it does not know what is this

            'NewOrderTypeRelated
            With modFrmMain
                ' The same contract goes into the order ID and all six condition and stop-limit
                ' contract fields.
                .txtEnterOrder_ID.Text = contractName
                .txtALSO_ALContract.Text = contractName
                .txtALSO_SOContract.Text = contractName
                .txtStopLimit_BasicConditionContract.Text = contractName
                .txtStopLimit_AdvancedConditionContract.Text = contractName
                .txtStopLimit_AdvancedOrderContract.Text = contractName
                .txtStopLimit_ServerBasicConditionContract.Text = contractName
            End With
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "changeDisplayContract_frmMain", ex, contractName)
        End Try

    End Sub
    Private Sub TimerRefreshatFormLoad_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerRefreshatFormLoad.Elapsed
        Try
            ' Nothing is refreshed while no contract is chosen; the timer stays on until one is.
            If Contract_Global <> "" Then
                fgBidAndAskRefreshByContract(Contract_Global)
                fgPriceRefreshByContract(Contract_Global)
                TimerRefreshatFormLoad.Enabled = False
            End If
        Catch ex As Exception
            writeErrorLog("frm10DepthPopUp", "TimerRefreshatFormLoad_Elapsed", ex)
        End Try

    End Sub

    Private Sub CBox_OnTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBox_OnTop.CheckedChanged
        ' Checked: the owner is cleared and the form made topmost, so it floats above all windows.
        ' Unchecked: the main form becomes its owner, so the pop-up stays in front of it and
        ' minimizes with it.
        If CBox_OnTop.Checked Then
            Owner = Nothing
            Me.TopMost = True
        Else

            Owner = modFrmMain
            Me.TopMost = False
        End If

    End Sub

    ''' <summary>
    ''' Lets fgPriceRefreshByContract queue itself onto the UI thread with BeginInvoke.
    ''' </summary>
    Private Delegate Sub fgPriceRefreshByContractDelegate(ByRef contract As String)

End Class
