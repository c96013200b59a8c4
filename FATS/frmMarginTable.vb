' Shows trade contracts with their previous close, delta and margin in a grid, and works out the
' total margin for a chosen quantity. Load fills the month, year and code pickers and then runs
' DefaultFilter. Filter (the Filter button) and initLstContract (Show All) rebuild the shared
' tempContractColl of contract names, and each ends by calling fgMarginRefresh, which looks every
' name up through ContractInformation.getTradeContract and writes the grid. Clicking a row loads
' its margin into the quantity calculator. Double-clicking a row sends the code to the frmMain
' stored by MainForm_to_MarginTable and closes the form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VSFlex7N
Public Class frmMarginTable
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Names of the contracts to show, in display order. It is rebuilt by DefaultFilter, Filter and
    ''' initLstContract, and read by fgMarginRefresh, so it must be assigned before any refresh
    ''' runs.
    ''' </summary>
    Dim tempContractColl As Collection
    ''' <summary>
    ''' Set only through MainForm_to_MarginTable. It is needed before a row double-click, because
    ''' the handler writes the chosen code into its txtCode box.
    ''' </summary>
    Protected Shared Main_Form As frmMain
    Protected Shared _form As frmMarginTable = Nothing

    ''' <summary>
    ''' Lazily creates the single shared form. The Closed handler resets _form, so the next call
    ''' after a close builds a fresh form instead of returning a disposed one.
    ''' </summary>
    Public Shared Function getInstance() As frmMarginTable
        If IsNothing(_form) Then
            _form = New frmMarginTable
        End If
        Return _form
    End Function

    Public Shared Function MainForm_to_MarginTable(ByVal frm As frmMain)
        Main_Form = frm
    End Function

    Private Sub frmMarginTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The column order here matches fgMarginRefresh and the click handlers: name in column
            ' 0, margin in column 3.
            fgMagin_Table.Cols = 4 ' grid layout: contract, prev close, delta, margin
            initComponentsLanguage()

            With cboMonth
                Dim i As Integer
                .Items.Clear()
                For i = 1 To 12
                    ' Month names come from language strings 21 to 32, so index 0 is January. That
                    ' zero-based index is what the month-code helpers in the filters receive.
                    .Items.Add(langString(20 + i))
                Next i
                .SelectedIndex = Month(Today) - 1
            End With

            With Me.cboYear
                .Items.Clear()
                .Items.Add(CStr(Year(Today)))
                ' With Option Strict Off, the string plus 1 is evaluated as a number, so the
                ' second entry is next year as a number rather than text. The filters only use the
                ' last character of ToString, which gives the same digit either way.
                .Items.Add(CStr(Year(Today)) + 1)
                .SelectedIndex = 0
            End With

            With Me.cboCode
                Dim i As Integer
                .Items.Clear()
                For i = 1 To ContractInformation.searchableType.Count
                    .Items.Add(ContractInformation.searchableType.Item(i))
                Next i
                ' The extra last entry acts as the "other codes" choice. Both filters test for
                ' SelectedIndex = Items.Count - 1 to switch to a branch that excludes the four
                ' index prefixes.
                .Items.Add(langString(830))
                If .Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With
            ' Populates the grid right away, using the current month, the current year and the
            ' first code.
            DefaultFilter()

        Catch ex As Exception
            Call writeErrorLog("frmMargin_Table", "frmMargin_Table_Load", ex, "", "", False)
        End Try
    End Sub

    Sub initComponentsLanguage()
        Try
            Me.Text = langString(862)
            lblCode.Text = langString(678)
            lblMonth.Text = langString(679)
            lblYear.Text = langString(680)
            radioFutures.Text = langString(681)
            radioCallOpt.Text = langString(682)
            radioPutOpt.Text = langString(683)
            btnShowAll.Text = langString(684)
            btnFilter.Text = langString(685)
            lblContractTitle.Text = langString(863)
            lblMarginTitle.Text = langString(864)
            lblQuantity.Text = langString(865)
            lblTotalTitle.Text = langString(866)
        Catch ex As Exception
            writeErrorLog("frmSearchContract", "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Filter()
    End Sub

    ''' <summary>
    ''' Builds the initial list from the default selections without using the chosen code text. In
    ''' code mode it keeps futures of all four index prefixes for the selected month and year; in
    ''' the last-entry mode it keeps other contracts that match the month and year. It then moves
    ''' the lowest-strike option to the front and redraws the grid.
    ''' </summary>
    Private Sub DefaultFilter()
        Try
            Dim useSearchtxt As String
            Dim k As Integer
            Dim contract As ContractInformation

            Dim marginoptionType As Integer         ' 0 - futures; 1 - calls; 2 - puts
            Dim futMonth As String

            If radioFutures.Checked Then
                marginoptionType = 0
                ' Futures and options use different month codes, and options also differ between
                ' calls (0) and puts (1). So futMonth depends on which radio button is checked.
                futMonth = ContractInformation.getFuturesMonthCodeFromIndex(cboMonth.SelectedIndex)
            ElseIf radioCallOpt.Checked Then
                marginoptionType = 1
                futMonth = ContractInformation.getOptionMonthCodeFromIndex(cboMonth.SelectedIndex, 0)
            Else
                marginoptionType = 2
                futMonth = ContractInformation.getOptionMonthCodeFromIndex(cboMonth.SelectedIndex, 1)
            End If
            useSearchtxt = cboCode.SelectedItem.ToString
            ' Only the last digit of the year is compared. For example, 2025 gives "5", and a
            ' contract name must end in that digit.
            Dim useCboYear As String = Microsoft.VisualBasic.Right(cboYear.SelectedItem.ToString, 1)


            tempContractColl = New Collection
            For k = 1 To ContractInformation.tradeContractsColl.Count
                contract = ContractInformation.tradeContractsColl.Item(k)
                With contract
                    If cboCode.SelectedIndex <> cboCode.Items.Count - 1 Then
                        If marginoptionType = 0 Then ' FERRUES
                            ' Futures are exactly five characters: a three-letter prefix, a month
                            ' code and a year digit. In this code branch, option types (1 and 2)
                            ' add nothing.
                            If .contractName.Length = 5 Then
                                If .contractName.StartsWith("HSI") _
                                        Or .contractName.StartsWith("HHI") _
                                        Or .contractName.StartsWith("MHI") _
                                        Or .contractName.StartsWith("MCH") Then
                                    If Strings.Left(Strings.Right(.contractName, 2), 1) = futMonth Then
                                        If Microsoft.VisualBasic.Right(.contractName, 1) = useCboYear Then
                                            tempContractColl.Add(.contractName)
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Else

                        ' The empty Then branch inverts the test. Only names with none of the four
                        ' prefixes whose second-to-last character equals futMonth go on to the
                        ' year check.
                        If .contractName.StartsWith("HSI") _
                         Or .contractName.StartsWith("HHI") _
                         Or .contractName.StartsWith("MHI") _
                         Or .contractName.StartsWith("MCH") _
                         Or Strings.Left(Strings.Right(.contractName, 2), 1) <> futMonth Then
                        Else
                            If Microsoft.VisualBasic.Right(.contractName, 1) = useCboYear Then
                                If marginoptionType = 0 Then ' FERRUES
                                    If .contractName.Length = 5 Then
                                        tempContractColl.Add(.contractName)
                                    End If
                                Else  ' OPTIONS
                                    ' Any length other than five is treated as an option. This
                                    ' matches the futures format tested just above.
                                    If .contractName.Length <> 5 Then
                                        tempContractColl.Add(.contractName)
                                    End If
                                End If

                            End If
                        End If
                    End If
                End With
            Next


            ' Moves the contract with the smallest number between its prefix and its month/year
            ' suffix to position 1. The move only happens once an entry without "/" and longer
            ' than five characters is found, and only if the first entry is also longer than five.
            For k = 1 To tempContractColl.Count
                If InStr(tempContractColl.Item(k), "/", CompareMethod.Text) = 0 And Len(tempContractColl.Item(k)) > 5 Then
                    If Len(tempContractColl.Item(1)) > 5 Then
                        Dim g As Integer = 0
                        Dim temp As Decimal = 0.0
                        Dim Decimal_Temp As Decimal
                        Dim intNewFrontMonth As Integer

                        For g = 1 To tempContractColl.Count

                            ' Takes everything from character 4 up to the last two characters. For
                            ' a ten-character name, that is characters 4 to 8. If the text is not
                            ' numeric, for example a five-character future gives an empty string,
                            ' CDec throws, the Catch logs it, and the grid is not refreshed.
                            Decimal_Temp = CDec(Strings.Mid(tempContractColl.Item(g), 4, (Len(tempContractColl.Item(g))) - 5))
                            ' The strict "<" keeps the first of any equal values. So once the
                            ' smallest is at position 1, repeating this for later k picks it again
                            ' and leaves the order unchanged.
                            If (g = 1 Or Decimal_Temp < temp) Then
                                temp = Decimal_Temp
                                intNewFrontMonth = g

                            End If
                        Next
                        Dim tempstr As String
                        tempstr = CType(tempContractColl.Item(intNewFrontMonth), String)
                        tempContractColl.Remove(intNewFrontMonth)
                        ' Adding with Before = 1 inserts the item ahead of the current first
                        ' element, which completes the move to the front.
                        tempContractColl.Add(tempstr, , 1)


                    End If
                End If

            Next k
            fgMarginRefresh()
        Catch ex As Exception
            Call writeErrorLog("frmMarginTable", "DefaultFilter", ex, "", "", False)
        End Try
    End Sub


    ''' <summary>
    ''' Like DefaultFilter, but in code mode it requires the first three characters to equal the
    ''' selected code. A name with no "/" passes the month and year test in one of two ways: the
    ''' month code is second-to-last and the year digit is last, or the month code is
    ''' fifth-from-last and the year digit is fourth-from-last.
    ''' </summary>
    Private Sub Filter()
        Try
            Dim useSearchtxt As String
            Dim k As Integer
            Dim contract As ContractInformation

            Dim marginoptionType As Integer         ' 0 - futures; 1 - calls; 2 - puts
            Dim futMonth As String

            If radioFutures.Checked Then
                marginoptionType = 0
                futMonth = ContractInformation.getFuturesMonthCodeFromIndex(cboMonth.SelectedIndex)
            ElseIf radioCallOpt.Checked Then
                marginoptionType = 1
                futMonth = ContractInformation.getOptionMonthCodeFromIndex(cboMonth.SelectedIndex, 0)
            Else
                marginoptionType = 2
                futMonth = ContractInformation.getOptionMonthCodeFromIndex(cboMonth.SelectedIndex, 1)
            End If
            useSearchtxt = cboCode.SelectedItem.ToString
            Dim useCboYear As String = Microsoft.VisualBasic.Right(cboYear.SelectedItem.ToString, 1)

            tempContractColl = New Collection

            For k = 1 To ContractInformation.tradeContractsColl.Count
                contract = ContractInformation.tradeContractsColl.Item(k)
                With contract
                    If cboCode.SelectedIndex <> cboCode.Items.Count - 1 Then
                        ' InStr returns 0 when "/" is absent, so "< 1" and "= 0" are the same test
                        ' here. Substring(0, 3) throws on names shorter than three characters,
                        ' which sends control to the Catch without a refresh.
                        If .contractName.Substring(0, 3) = useSearchtxt And (Strings.Left(Strings.Right(.contractName, 2), 1) = futMonth And InStr(.contractName, "/", CompareMethod.Text) = 0 Or Strings.Left(Strings.Right(.contractName, 5), 1) = futMonth And InStr(.contractName, "/", CompareMethod.Text) < 1) And (Microsoft.VisualBasic.Right(.contractName, 1) = useCboYear And InStr(.contractName, "/", CompareMethod.Text) = 0 Or Strings.Left(Strings.Right(.contractName, 4), 1) = useCboYear And InStr(.contractName, "/", CompareMethod.Text) < 1) Then
                            If marginoptionType = 0 Then    ' FUTURES
                                If .contractName.Length = 5 Then
                                    ' Futures are also limited to the four index prefixes here, so
                                    ' choosing any other code with Futures selected yields an
                                    ' empty list.
                                    If .contractName.StartsWith("HSI") _
                                            Or .contractName.StartsWith("HHI") _
                                            Or .contractName.StartsWith("MHI") _
                                            Or .contractName.StartsWith("MCH") Then
                                        tempContractColl.Add(.contractName)
                                    End If
                                End If
                            Else
                                If Len(.contractName) <> 5 Then
                                    tempContractColl.Add(.contractName)
                                End If
                            End If
                        End If
                    Else
                        ' This is the same last-entry branch as in DefaultFilter: it takes names
                        ' outside the four prefixes whose month code and year digit match the
                        ' selection.
                        If .contractName.StartsWith("HSI") _
                         Or .contractName.StartsWith("HHI") _
                         Or .contractName.StartsWith("MHI") _
                         Or .contractName.StartsWith("MCH") _
                         Or Strings.Left(Strings.Right(.contractName, 2), 1) <> futMonth Then
                        Else
                            If Microsoft.VisualBasic.Right(.contractName, 1) = useCboYear Then
                                If marginoptionType = 0 Then    ' FUTURES
                                    If .contractName.Length = 5 Then
                                        tempContractColl.Add(.contractName)
                                    End If
                                Else
                                    If .contractName.Length <> 5 Then
                                        tempContractColl.Add(.contractName)
                                    End If
                                End If

                            End If
                        End If
                    End If
                End With
            Next


            ' Same front-of-list move of the lowest-numbered option as in DefaultFilter, with the
            ' same rule that non-numeric middles abort the refresh.
            For k = 1 To tempContractColl.Count
                If InStr(tempContractColl.Item(k), "/", CompareMethod.Text) = 0 And Len(tempContractColl.Item(k)) > 5 Then
                    If Len(tempContractColl.Item(1)) > 5 Then
                        Dim g As Integer = 0
                        Dim temp As Decimal = 0.0
                        Dim Decimal_Temp As Decimal
                        Dim intNewFrontMonth As Integer

                        For g = 1 To tempContractColl.Count

                            Decimal_Temp = CDec(Strings.Mid(tempContractColl.Item(g), 4, (Len(tempContractColl.Item(g))) - 5))
                            If (g = 1 Or Decimal_Temp < temp) Then
                                temp = Decimal_Temp
                                intNewFrontMonth = g

                            End If
                        Next
                        Dim tempstr As String
                        tempstr = CType(tempContractColl.Item(intNewFrontMonth), String)
                        tempContractColl.Remove(intNewFrontMonth)
                        tempContractColl.Add(tempstr, , 1)


                    End If
                End If

            Next k
            fgMarginRefresh()
        Catch ex As Exception
            Call writeErrorLog("frmMarginTable", "btnFilter_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the whole grid from tempContractColl. Header text goes in row 0 and contract t goes
    ''' in row t. When called from a non-UI thread, it re-posts itself with BeginInvoke and returns
    ''' without drawing.
    ''' </summary>
    Private Sub fgMarginRefresh()
        Dim row As Integer
        With fgMagin_Table
            If .InvokeRequired Then
                Dim d As MethodInvoker = New MethodInvoker(AddressOf fgMarginRefresh)
                .BeginInvoke(d)
            Else
                Try
                    ' Redraw is turned off while all cells change and restored in Finally, so an
                    ' exception still leaves the grid painting.
                    .Redraw = VSFlex7N.RedrawSettings.flexRDNone

                    ' One header row plus one row per contract. An empty collection leaves just
                    ' the header.
                    .Rows = tempContractColl.Count + 1
                    .TextMatrix(0, 0) = langString(858)
                    .TextMatrix(0, 1) = langString(859)
                    .TextMatrix(0, 2) = langString(860)
                    .TextMatrix(0, 3) = langString(861)


                    Dim t As Integer
                    For t = 1 To tempContractColl.Count
                        ' Shading is counted from the bottom, not from t. For example, with three
                        ' contracts Rows = 4, so t = 1 shades row 3 and t = 3 shades row 1;
                        ' adjacent rows still alternate between the two colours.
                        row = .Rows - t
                        Dim tempContractinfo As ContractInformation
                        Dim strContractCode As String = tempContractColl.Item(t)
                        ' The lookup is by name. A name not found by getTradeContract makes the
                        ' following property reads throw, which ends the loop in the Catch with
                        ' the remaining rows unfilled.
                        tempContractinfo = ContractInformation.getTradeContract(strContractCode)

                        .TextMatrix(t, 0) = tempContractinfo.contractName
                        .TextMatrix(t, 1) = CStr(tempContractinfo.contractPrevClose)
                        .TextMatrix(t, 2) = CStr(tempContractinfo.delta)
                        .TextMatrix(t, 3) = Format(tempContractinfo.MarginValue, "#,##0")
                        If row Mod 2 = 1 Then
                            .Cell(VSFlex7N.CellPropertySettings.flexcpBackColor, row, 0, row, .Cols - 1) = 16777215
                        Else
                            .Cell(VSFlex7N.CellPropertySettings.flexcpBackColor, row, 0, row, .Cols - 1) = 11789567
                        End If

                    Next t
                Catch ex As Exception
                    writeErrorLog("frmMain", "fgStopLimitLRefresh", ex, "", "", True)
                Finally
                    .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                End Try
            End If

        End With



    End Sub

    ''' <summary>
    ''' When initAll is True, it replaces the list with every trade contract in collection order.
    ''' When False, it only redraws the existing list.
    ''' </summary>
    Private Sub initLstContract(ByVal initAll As Boolean)

        If initAll = True Then
            tempContractColl = New Collection
            Dim contract As ContractInformation
            Dim tempcode As Long
            For tempcode = 1 To ContractInformation.tradeContractsColl.Count
                contract = ContractInformation.tradeContractsColl.Item(tempcode)
                tempContractColl.Add(contract.contractName)
            Next tempcode

        End If

        fgMarginRefresh()


    End Sub

    ''' <summary>
    ''' Clearing the shared reference lets getInstance create a new form after this one closes.
    ''' </summary>
    Private Sub frmMarginTable_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
    End Sub

    Private Sub btnShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAll.Click
        initLstContract(True)
    End Sub

    Private Sub fgMagin_Table_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgMagin_Table.ClickEvent
        With fgMagin_Table
            Try
                ' Row 0 is the header, so clicks on it are ignored.
                If .Row <> 0 Then
                    lblContractName.Text = generateFullContractDetailsFromContractCode(.TextMatrix(.Row, 0))
                    lblfgContract.Text = .TextMatrix(.Row, 0)
                    lblMargin.Text = .TextMatrix(.Row, 3)
                    lblMarginValue.Text = .TextMatrix(.Row, 3)
                    ' Setting the quantity to 1 fires TBQuantity_TextChanged, which recomputes the
                    ' total from lblMargin.
                    TBQuantity.Text = "1"
                End If
            Catch ex As Exception
                Call writeErrorLog("frmMarginTable", "fgMagin_Table_ClickEvent", ex, "", "", False)
            End Try
        End With
    End Sub

   
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        Try
            ' The directions are reversed on purpose: decrement events (the up arrow) raise the
            ' quantity, and increment events lower it, stopping at 1. Non-numeric text is left
            ' alone, and any conversion error is silently ignored.
            If (e.Type = ScrollEventType.SmallDecrement) Or (e.Type = ScrollEventType.LargeDecrement) Then
                If (IsNumeric(TBQuantity.Text)) Then
                    TBQuantity.Text = CType(CType(TBQuantity.Text, Long) + 1, String)
                    ' Total = quantity × margin, shown without decimals. For example, 3 × 12000 is
                    ' shown as "36,000".
                    lblMarginValue.Text = Format(CType(TBQuantity.Text, Integer) * CType(lblMargin.Text, Double), "#,##0")
                End If
            ElseIf (e.Type = ScrollEventType.SmallIncrement) Or (e.Type = ScrollEventType.LargeIncrement) Then
                If (IsNumeric(TBQuantity.Text)) Then
                    If (CType(TBQuantity.Text, Long) > 1) Then
                        TBQuantity.Text = CType(CType(TBQuantity.Text, Long) - 1, String)
                        lblMarginValue.Text = Format((CType(TBQuantity.Text, Integer) * CType(lblMargin.Text, Double)), "#,##0")
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TBQuantity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBQuantity.TextChanged
        Try
            ' Runs on every edit. Text that cannot convert throws and is swallowed, so the
            ' previous total stays on screen.
            lblMarginValue.Text = Format((CType(TBQuantity.Text, Integer) * CType(lblMargin.Text, Double)), "#,##0")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TBQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBQuantity.KeyPress
        Try
            Call advancedUpdateTextBoxwWithPlusMinus(TBQuantity, e, 1, 21, 1)
        Catch ex As Exception
            Call writeErrorLog("frmMarginTable", "TBQuantity_KeyPress", ex, "", "", False)
        End Try
    End Sub

    Private Sub fgMagin_Table_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgMagin_Table.DblClick
        Try
            With fgMagin_Table
                If .Row <> 0 Then
                    Main_Form.txtCode.Text = .TextMatrix(.Row, 0)
                    ' Closing is posted with BeginInvoke rather than called directly, so the form
                    ' closes after the double-click handler has returned.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End With

        Catch ex As Exception
            Call writeErrorLog("frmSearchContract", "lstContract_DoubleClick", ex, "", "", False)
        End Try
    End Sub
End Class
