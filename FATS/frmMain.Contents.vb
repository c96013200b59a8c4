' Fills the main form's tab pages with their starting contents and routes live market-data
' callbacks to any open depth pop-ups. initComponentsContents works page by page (market data,
' option, foreign futures, enter order, user settings, chart, stop-limit, messages, 20-depth),
' reading shared module state such as the account collections, futures months and order
' preferences. A running strLog label names the step in progress, so a caught error is logged with
' its section. SLS_concreteUpdateCallBack filters each update, passes it to PassValueToPopUp while
' the pop-ups are initialised, and then passes it to UpdateCallBackInfo.
Option Strict Off
Option Explicit On


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inner Try blocks let a failing section log its error and carry on to the next section. Calls
    ''' made outside them, such as fgALSO_ALRefresh and fgStopLimitRefresh, fall to the outer Catch
    ''' instead, which skips every remaining step.
    ''' </summary>
    Private Sub initComponentsContents()
        Dim strLog As String
        Dim i As Integer
        ' Late-bound Object that holds the first two characters of a futures month entry; it is
        ' converted back with CStr before each use.
        Dim monthCode As Object

        Try

            strLog = "Init active contracts collection"

            'initialize the combo boxes with the futures months, options types, account

            'market data page -------------------------------
            With cboMarketData_Pages
                .Items.Clear()
                ' Adds the items "1" to "6"; SelectedIndex 0 then selects page "1".
                For i = 1 To 6
                    .Items.Add(Format(i, "#0"))
                Next i
                .SelectedIndex = 0
            End With

            strLog = "init open interest"
            ' A failure to reach the service or to read open interest is logged here, and the rest
            ' of the initialisation still runs.
            Try
                Dim futureSvc As RM_FATS.RMService = modConnector_LF.getInstance

                ' GetOpenInterest returns one delimited string, which initfgOpenInterest splits
                ' into the grid's header cells.
                initfgOpenInterest(futureSvc.GetOpenInterest)

            Catch ex As Exception
                writeErrorLog("frmMain", "initComponentsContents", ex, strLog, "", False)
            End Try

            strLog = "Init market data average delta combo box"
            With cboMarketData_AvgDelta
                .Items.Clear()
                .Items.Add("P / L")

                'hkfe
                .Items.Add("HSI Delta")
                .Items.Add("HHI Delta")

                .SelectedIndex = 0
            End With

            strLog = "Init market data equity and average price"
            With fgMarketData_PLEquity
                ' Painting is switched off while cells change and switched back on afterwards, so
                ' the grid redraws once rather than on each change.
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone

                ' Makes the range from row 4, column 0 to row 4, column 1 bold.
                .let_Cell(VSFlex7N.CellPropertySettings.flexcpFontBold, 4, 0, 4, 1, True)

                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End With

            With fgMarketData_Avg
                ' Setting Rows to 1 keeps only the fixed header row and drops every data row.
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone

                'clean all datas
                .Rows = 1

                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End With

            Try

                ' An account is preselected only when exactly one exists. The current account is
                ' set before changeDisplayAccount, and the average prices are loaded before the
                ' two grids refresh from them.
                If accountsCollection.Count = 1 Then
                    currentAccountString = accountsCollection.Item(1).accountCode
                    changeDisplayAccount(currentAccountString)
                    loadAveragePrice()
                    fgMarketData_AvgRefresh(True)
                    fgMarketData_PLEquityRefresh()
                End If
            Catch ex As Exception
                writeErrorLog("frmMain", "initComponentsContents", ex, strLog, "", False)
            End Try

            'option page-----------------------------------------------
            'init option combo box for selecting month of the year
            strLog = "Init option page, combo box"

            For i = 1 To futuresMonth.Count
                ' For an entry whose first two characters are "XY", X goes to
                ' getFuturesMonthIndexFromCode and Y goes to getYearFromCode.
                monthCode = Strings.Left(CStr(futuresMonth.Item(i)), 2)
                ' The label is the language string at 21 plus the month index, then four spaces,
                ' then the year text.
                cboOpt_MonthYear.Items.Add(langString(21 + getFuturesMonthIndexFromCode(Strings.Left(CStr(monthCode), 1))) & "    " & getYearFromCode(Strings.Right(CStr(monthCode), 1)))
                ' This runs on each pass and re-selects the first item every time; when
                ' futuresMonth is empty, the combo stays empty with nothing selected.
                cboOpt_MonthYear.SelectedIndex = 0
            Next i

            'init option combo box for selecting contract (HSCEI, HSI)
            For i = 1 To futuresType.Count
                cboOpt_Cont.Items.Add(futuresType.Item(i))
                ' As with the month combo, the first contract type ends up selected, and an empty
                ' futuresType leaves no selection.
                cboOpt_Cont.SelectedIndex = 0
            Next i


            btnOpt_Calculate.Enabled = False
            'end oiption page ------------------------------------------

            'foreign page ----------------------------------------------
            strLog = "Init foreign futures page"
            With btnFF_CME
                .Text = "CME"
            End With

            With btnFF_IPE
                .Text = "IPE"
            End With

            With btnFF_CBOT
                .Text = "CBOT"
            End With

            With btnFF_LIFFE
                .Text = "LIFFE"
            End With

            With btnFF_TOCOM
                .Text = "TOCOM"
            End With

            With btnFF_SIMEX
                .Text = "SGX-DT"
            End With

            With btnFF_OSE
                .Text = "OSE"
            End With

            With cboFF_DefaultMarket
                .Items.Clear()

                ' tradeFFMarketsColl is read with 1-based indexes.
                For i = 1 To tradeFFMarketsColl.Count
                    .Items.Add(tradeFFMarketsColl.Item(i))
                Next

                ' Setting SelectedIndex to 0 on an empty list would throw, so the guard leaves the
                ' combo unselected when there are no markets.
                If .Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With

            With cboFF_Pages
                .Items.Clear()
                For i = 1 To 6
                    .Items.Add(Format(i, "#0"))
                Next i
                .SelectedIndex = 0
            End With

            'init both grids
            With fgFFP_Equity
                ' Clears the equity grid down to its header row.
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone
                'clean all datas
                .Rows = 1
                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End With

            'init both grids
            With fgFFP_Position
                ' Clears the position grid down to its header row in the same way.
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone
                'clean all datas
                .Rows = 1
                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End With

            'end foreign page-----------------------------------------------

            'enter order page------------------------------------------
            strLog = "Init Enter Order and accounts combo boxes"

            Try
                ' Only this combo is cleared here. addAccountToComponents appends to seven combos,
                ' so the other six keep any items they already hold.
                cboEnterOrder_AC.Items.Clear()

                For i = 1 To userSetCollection.Count
                    ' Blank account codes are skipped, and the rest are uppercased before they are
                    ' added. Duplicate codes are not filtered, so a repeated code appears more
                    ' than once.
                    If userSetCollection.Item(i).accountCode <> "" Then
                        addAccountToComponents(CStr(UCase(userSetCollection.Item(i).accountCode)))
                    End If
                Next i

                ' Both guards prevent an out-of-range SelectedIndex when no user has an account
                ' code.
                If cboMarketData_AvgAC.Items.Count > 0 Then
                    cboMarketData_AvgAC.SelectedIndex = 0
                End If

                If cboEnterOrder_AC.Items.Count > 0 Then
                    cboEnterOrder_AC.SelectedIndex = 0
                End If

                ' Sets the current account again for the single-account case, but only when its
                ' code is non-blank after trimming.
                With accountsCollection
                    If .Count = 1 Then
                        If .Item(1).accountCode.Trim.length > 0 Then
                            currentAccountString = .Item(1).accountCode
                        End If
                    End If
                End With
            Catch ex As Exception
                writeErrorLog("frmMain", "initComponentsContents", ex, strLog, "", False)
            End Try

            'user settings page
            strLog = "Init User Settings"

            Try
                ' Copies the stored order preferences into the settings controls and the
                ' enter-order controls.
                txtSettings_DefaultQuantity.Text = CStr(orderDefaultQuantity)
                txtSettings_DefaultQuantityMaximum.Text = CStr(defaultQuantityMaximum)
                chkSettings_MarkUp.Checked = orderIsMarkUp
                chkEnterOrder_Markup.Checked = orderIsMarkUp

                ' The markup box can be edited only while markup is on. When markup is off, both
                ' the box and the enter-order label show 0.
                If orderIsMarkUp Then
                    txtSettings_Markup.Text = CStr(orderMarkup)
                    lblEnterOrder_MarkupDetails.Text = Format(orderMarkup, "#0")
                    txtSettings_Markup.ReadOnly = False
                Else
                    lblEnterOrder_MarkupDetails.Text = "0"
                    txtSettings_Markup.Text = "0"
                    txtSettings_Markup.ReadOnly = True
                End If

                chkSettings_Popup.Checked = orderRequireDoneNotification
                chkSettings_Sound.Checked = orderRequireSound
                chkSettings_Prompt.Checked = orderRequireCheckDeviation
                chkSettings_Prompt_Stock.Checked = orderRequireCheckDeviation_Stock

                ' The futures deviation prompt and the stock deviation prompt follow the same
                ' pattern: the stored value is shown and can be edited when the check is on, and 0
                ' is shown read-only when it is off.
                If orderRequireCheckDeviation Then
                    txtSettings_PromptPrice.Text = CStr(orderDeviationWarning)
                    txtSettings_PromptPrice.ReadOnly = False
                Else
                    txtSettings_PromptPrice.Text = "0"
                    txtSettings_PromptPrice.ReadOnly = True
                End If

                If orderRequireCheckDeviation_Stock Then
                    txtSettings_PromptPrice_Stock.Text = CStr(orderDeviationWarning_Stock)
                    txtSettings_PromptPrice_Stock.ReadOnly = False
                Else
                    txtSettings_PromptPrice_Stock.Text = "0"
                    txtSettings_PromptPrice_Stock.ReadOnly = True
                End If

                ' These checkboxes mean "skip", so they show the opposite of the require flags.
                chkSettings_SkipDuplicate.Checked = Not orderRequireCheckDuplicate
                chkSettings_SkipConfirmation.Checked = Not orderRequireConfirmation

                chkSettings_ShowRatioBar.Checked = showTendencyBars
                chkSettings_EnableMouseWheel.Checked = enabledMouseWheel
                chkSettings_RecordTicks.Checked = recordTicks
                chkSettings_Update5BidAskClickOutstand.Checked = mouseClickDisplayOutstandingPrice
                chkSettings_Update5BidAskClickDone.Checked = mouseClickDisplayDonePrice
                chkSettings_RealTimePositions.Checked = realTimePositions
                With fgSettings_AC
                    .Redraw = VSFlex7N.RedrawSettings.flexRDNone
                    ' 101 rows give header row 0 plus rows 1 to 100. User entry i goes to row i,
                    ' so a 101st entry would throw, be caught below, and leave the later rows
                    ' unwritten.
                    .Rows = 101
                    .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                End With
                For i = 1 To userSetCollection.Count
                    With fgSettings_AC
                        .Redraw = VSFlex7N.RedrawSettings.flexRDNone

                        ' A missing nickname leaves column 0 of that row as it was, while the
                        ' account code and telephone are still written.
                        If Not IsNothing(userSetCollection.Item(i).nickName) Then
                            .set_TextMatrix(i, 0, userSetCollection.Item(i).nickName)
                        End If

                        .set_TextMatrix(i, 1, userSetCollection.Item(i).accountCode)
                        .set_TextMatrix(i, 2, userSetCollection.Item(i).telephone)
                        .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
                    End With
                Next i
            Catch ex As Exception
                writeErrorLog("frmMain", "initComponentsContents", ex, strLog, "", False)
            End Try

            fgALSO_ALRefresh()
            fgALSO_SORefresh()

            strLog = "chart"
            Try
                With cboChart_Contract
                    .Items.Clear()
                    ' The fixed first item guarantees at least one entry, so index 0 is always
                    ' valid even when defaultContracts is empty.
                    .Items.Add("HSI_INDEX")

                    For i = 1 To defaultContracts.Count
                        .Items.Add(defaultContracts.Item(i))
                    Next

                    If .Items.Count > 0 Then
                        .SelectedIndex = 0
                    End If
                End With

                ' Values other than 0 and 1 leave both radio buttons in whatever state they
                ' already had; chartIndicatorNo is handled the same way below.
                If chartCandleStyle = 0 Then
                    radioChart_Bars.Checked = True
                ElseIf chartCandleStyle = 1 Then
                    radioChart_Candlesticks.Checked = True
                End If

                If chartIndicatorNo = 0 Then
                    radioChart_RSI.Checked = True
                ElseIf chartIndicatorNo = 1 Then
                    radioChart_MACD.Checked = True
                End If

                txtChart_Period.Text = CStr(chartRSIPeriod)

                chkChart_MA.Checked = chartMAShow

                ' chartMAPeriod must have at least three elements, or this section throws and the
                ' choice list below is never filled.
                txtChart_MA1.Text = CStr(chartMAPeriod(0))
                txtChart_MA2.Text = CStr(chartMAPeriod(1))
                txtChart_MA3.Text = CStr(chartMAPeriod(2))

                With lstChart_Choice
                    .Items.Clear()

                    ' The three entries are added in the order 131, 128, 130, and that order sets
                    ' their list positions.
                    .Items.Add(langString(131))
                    .Items.Add(langString(128))
                    .Items.Add(langString(130))
                End With

            Catch ex As Exception
                writeErrorLog("frmMain", "initComponentsContents", ex, strLog, "", False)
            End Try

            ' Runs outside any inner Try, so an error here stops the message, browser and 20-depth
            ' setup that follows.
            fgStopLimitRefresh()

            txtMessage_ServiceProvider.Text = messageServiceProvider
            txtMessage_Agreement.Text = messageAgreement

            Try
                ' Silent stops the browser control from raising its own dialog boxes while it
                ' loads the news page.
                AxWebBrowser.Silent = True
                AxWebBrowser.Navigate("http://www.cyberquote.com.hk/afxnews/index.asp")
            Catch ex As Exception
                writeErrorLog("frmMain", "initComponentsLayout", ex, "web browser", "", False)
            End Try

            ' The 20-depth contract combo is filled only when that feature is enabled; otherwise
            ' it is left untouched.
            If is20PriceDepthEnabled Then
                cbo20PriceDepth_Contract.Items.Clear()

                For i = 1 To defaultContracts.Count
                    cbo20PriceDepth_Contract.Items.Add(defaultContracts.Item(i))
                Next

                If defaultContracts.Count > 0 Then
                    cbo20PriceDepth_Contract.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            writeErrorLog("frmMain", "initComponentsContents", ex, strLog, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one account to seven combos in a fixed order. If one Add throws, the combos after it
    ''' do not get the account, and the error is only logged.
    ''' </summary>
    Private Sub addAccountToComponents(ByRef account As String)
        Try
            cboEnterOrder_AC.Items.Add(account)
            cboMarketData_AvgAC.Items.Add(account)
            cboALSO_ALAC.Items.Add(account)
            cboALSO_SOAC.Items.Add(account)
            cboStopLimit_BasicOrderAC.Items.Add(account)
            cboStopLimit_AdvancedOrderAC.Items.Add(account)
            cboFFP_AvgAC.Items.Add(account)
        Catch ex As Exception
            writeErrorLog("frmMain", "addAccountToComponents", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Splits on "~:~" and uses at most six pieces, which are written to row 0, columns 1 to 6. For
    ''' example, "a~:~b~:~c" gives an upper bound of 2, so columns 1 to 3 get a, b and c and columns
    ''' 4 to 6 keep their old text.
    ''' </summary>
    Private Sub initfgOpenInterest(ByRef rawString As String)
        Dim i As Long
        Dim upperBound As Long
        Dim ret() As String

        Try
            ret = Split(rawString, "~:~") : upperBound = UBound(ret)

            ' Any pieces after the sixth are ignored, which keeps writes within columns 1 to 6.
            If upperBound > 5 Then
                upperBound = 5
            End If

            With fgOpenInterest
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone

                For i = 0 To upperBound
                    .set_TextMatrix(0, i + 1, ret(i))
                Next i

                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End With

        Catch ex As Exception
            writeErrorLog("frmMain", "initfgOpenInterest", ex, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Every status change is logged. Only the local futures and order connections update a status
    ''' button; the index, foreign futures and foreign advanced connections are logged but not
    ''' displayed.
    ''' </summary>
    Private Sub SLS_concreteStatusCallBack(ByVal conID As Integer, ByVal State As Integer, ByVal stateTxt As String)

        Dim rex As Exception

        Try
            writeNormalLog("frmMain", "SLS_concreteStatusCallBack", "ConID: " & CStr(conID) & " State:" & State & " Txt: " & stateTxt, "", "")

            Select Case conID

                Case connIDIndex

                Case connIDLocalFutures
                    displayWDSStatus(btnStatus_LocalFutures, State)

                Case connIDForeignFutures

                Case connIDFUTADV
                    displayWDSStatus(btnStatus_Order, State)

                Case connIDFFADV

            End Select

        Catch rex
            writeErrorLog("frmMain", "SLS_concreteStatusCallBack", rex, "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the 1-based pop-up list and forwards a field to every pop-up whose contract equals
    ''' Key. Local futures and option fields pass through with their own numbers, while foreign
    ''' futures fields are renumbered into the local field numbering first.
    ''' </summary>
    Private Sub PassValueToPopUp(conID As Integer, Key As String, Fid As Int16, Value As String)
        Dim i As Integer

        Try

            If PopUp10Depth.PopUpSeries.Count <> 0 Then

                For i = 1 To PopUp10Depth.PopUpSeries.Count

                    With CType(PopUp10Depth.PopUpSeries.Item(i), PopUp10Depth)
                        If conID = connIDLocalFutures Or conID = connIDOption Then
                            'field 11 -17
                            If .contract = Key And (Fid >= 11 And Fid <= 17 Or Fid = 41) Then
                                .frm.fgPriceRefreshByField(Key, Fid, Value)
                                'field 18 -37, Bid & Ask
                            ElseIf .contract = Key And (Fid >= 18 And Fid <= 37) Then
                                .frm.fgBidAndAskRefreshByField(Key, Fid, Value)
                            End If
                        ElseIf conID = connIDForeignFutures Then
                            ' In this branch each foreign field id is renumbered; for example,
                            ' foreign field 33 reaches the pop-up as field 19, and foreign field 5
                            ' as field 18.
                            If .contract = Key Then
                                Select Case Fid
                                    'Bid
                                    Case 5
                                        .frm.fgBidAndAskRefreshByField(Key, 18, Value)
                                        'Bid Q
                                    Case 33
                                        .frm.fgBidAndAskRefreshByField(Key, 19, Value)
                                        'BidQ2
                                    Case 34
                                        .frm.fgBidAndAskRefreshByField(Key, 20, Value)
                                        'Bid1 num trade
                                    Case 56
                                        .frm.fgBidAndAskRefreshByField(Key, 21, Value)
                                        'Bid2 num trade
                                    Case 57
                                        .frm.fgBidAndAskRefreshByField(Key, 22, Value)
                                        'ask
                                    Case 15
                                        .frm.fgBidAndAskRefreshByField(Key, 28, Value)
                                        'ask q1
                                    Case 37
                                        .frm.fgBidAndAskRefreshByField(Key, 29, Value)
                                        'ask q2
                                    Case 38
                                        .frm.fgBidAndAskRefreshByField(Key, 30, Value)
                                        'ask 1 num trade
                                    Case 70
                                        .frm.fgBidAndAskRefreshByField(Key, 31, Value)
                                        'ask 2 num trade
                                    Case 71
                                        .frm.fgBidAndAskRefreshByField(Key, 32, Value)
                                        'prev bid
                                    Case 6
                                        .frm.fgBidAndAskRefreshByField(Key, 23, Value)
                                        'prev ask
                                    Case 35
                                        .frm.fgBidAndAskRefreshByField(Key, 24, Value)
                                        'prev settle
                                    Case 36
                                        .frm.fgBidAndAskRefreshByField(Key, 25, Value)
                                        'prev high
                                    Case 63
                                        .frm.fgBidAndAskRefreshByField(Key, 26, Value)
                                        'prev low
                                    Case 64
                                        .frm.fgBidAndAskRefreshByField(Key, 27, Value)

                                    Case 16
                                        .frm.fgBidAndAskRefreshByField(Key, 33, Value)

                                    Case 39
                                        .frm.fgBidAndAskRefreshByField(Key, 34, Value)

                                    Case 40
                                        .frm.fgBidAndAskRefreshByField(Key, 35, Value)

                                    Case 77
                                        .frm.fgBidAndAskRefreshByField(Key, 36, Value)

                                    Case 78
                                        .frm.fgBidAndAskRefreshByField(Key, 37, Value)

                                    ' Fields 7, 8 and 9 also refresh the foreign futures grid with
                                    ' the original Fid. This happens once for each matching
                                    ' pop-up, so two pop-ups on the same contract update that grid
                                    ' twice, and no matching pop-up means no update from here.
                                    Case 7
                                        .frm.fgPriceRefreshByField(Key, 13, Value)
                                        fgFF_PriceRefreshByField(Key, Fid, Value)

                                    Case 8
                                        .frm.fgPriceRefreshByField(Key, 41, Value)
                                        fgFF_PriceRefreshByField(Key, Fid, Value)

                                    Case 9
                                        .frm.fgPriceRefreshByField(Key, 11, Value)
                                        fgFF_PriceRefreshByField(Key, Fid, Value)

                                    Case 13
                                        .frm.fgPriceRefreshByField(Key, 12, Value)

                                        'Day open
                                    Case 51
                                        .frm.fgPriceRefreshByField(Key, 17, Value)

                                    ' Foreign fields that are not listed above are ignored.
                                    Case Else
                                End Select
                            End If
                        End If
                    End With
                Next i
            End If

        Catch ex As Exception
            writeErrorLog("frmMain", "PassValueToPopUp", ex, "", "", True)
        End Try
    End Sub

    Private Sub SLS_concreteUpdateCallBack(ByVal conID As Integer, ByVal SvcName As String, ByVal Key As String, ByVal Fid As Short, ByVal Value As String, ByVal State As Short, ByVal Offset As Short, ByVal Flags As Integer)
        Try

            ' Resets just before the limit, so the increment below can never overflow.
            If SLS_receivedUpdateCount >= Long.MaxValue Then
                SLS_receivedUpdateCount = 0
            End If

            SLS_receivedUpdateCount = SLS_receivedUpdateCount + 1

            ' Blank or whitespace-only values are counted but not forwarded anywhere. A Nothing
            ' value throws on Trim and is logged by the Catch.
            If Value.Trim = "" Then
                Return
            End If

            ' A lone "-" becomes "0" before both consumers see it.
            If Value = "-" Then
                Value = CStr(0)
            End If

            ' Pop-ups get the value only after the pop-up list has been initialised.
            If PopUp10Depth_initialize Then
                PassValueToPopUp(conID, Key, Fid, Value)
            End If

            ' UpdateCallBackInfo receives every non-blank update, whether or not any pop-up
            ' matched it.
            UpdateCallBackInfo(conID, SvcName, Key, Fid, Value, State, Offset, Flags)

        Catch ex As Exception
            writeErrorLog("frmMain", "SLS_concreteUpdateCallBack", ex, "", "", True)
        End Try
    End Sub

End Class
