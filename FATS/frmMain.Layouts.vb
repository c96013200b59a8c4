' Sets up the main form's starting look: grid colours, fonts, column types and sorting, the
' colours of the power-bar panels, and which controls are shown. Visibility depends on the user
' type, the program mode and feature flags such as isFFTradable/FFEnabled, isAOAllowed,
' isSpecialFunctionOCOEnabled and is20PriceDepthEnabled. Several alternative panels are stacked at
' one shared location. All steps run in order inside one Try, so an exception part way through
' skips every later step and is only logged through writeErrorLog.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VSFlex7N


Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Runs each step once in order, and the stored current-contract strings in ContractInformation
    ''' are cleared to "" along the way.
    ''' </summary>
    Private Sub initComponentsLayouts()
        Try
            initGridLayouts()
            ContractInformation.fgPriceCurrentContract = ""

            With fgBidAndAsk
                ' Painting is switched off while several cell ranges change and switched back on
                ' at the end of the block, so the grid redraws once rather than after each
                ' let_Cell call.
                .Redraw = RedrawSettings.flexRDNone
                ' let_Cell takes the property, then a range given as top row, left column, bottom
                ' row, right column, then the value. Rows 0 to 1 get one fore colour in columns 0
                ' to 4 and another in columns 5 to 9.
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 0, 1, 4, &HC0)
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 5, 1, 9, &HC00000)
                .let_Cell(CellPropertySettings.flexcpBackColor, 0, 0, 0, 9, &HB3E4FF)
                ' Row 1 is set to the grid's own CellHeight.
                .set_RowHeight(1, .CellHeight)
                ContractInformation.fgBidAndAskCurrentContract = ""
                .Redraw = RedrawSettings.flexRDDirect
            End With

            With fgMarketData
                ' Header columns 4, 5 and 6 each get their own fore colour, and all three are
                ' bolded. fgOpt_Price below repeats the same pattern.
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 4, 0, 4, &HC0)
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 5, 0, 5, &HC00000)
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 6, 0, 6, &H4000)
                .let_Cell(CellPropertySettings.flexcpFontBold, 0, 4, 0, 6, True)
            End With

            ' The B bars go from pure red (255,0,0) at B1 to the palest red tint (255,220,220) at
            ' B5. The A bars mirror this in blue.
            panelPowerBarB1.BackColor = Drawing.Color.FromArgb(255, 255, 0, 0)
            panelPowerBarB2.BackColor = Drawing.Color.FromArgb(255, 255, 120, 120)
            panelPowerBarB3.BackColor = Drawing.Color.FromArgb(255, 255, 160, 160)
            panelPowerBarB4.BackColor = Drawing.Color.FromArgb(255, 255, 200, 200)
            panelPowerBarB5.BackColor = Drawing.Color.FromArgb(255, 255, 220, 220)

            panelPowerBarA1.BackColor = Drawing.Color.FromArgb(255, 0, 0, 255)
            panelPowerBarA2.BackColor = Drawing.Color.FromArgb(255, 120, 120, 255)
            panelPowerBarA3.BackColor = Drawing.Color.FromArgb(255, 160, 160, 255)
            panelPowerBarA4.BackColor = Drawing.Color.FromArgb(255, 200, 200, 255)
            panelPowerBarA5.BackColor = Drawing.Color.FromArgb(255, 220, 220, 255)

            ' set the proportions of the powers bar
            changePowerBars(True)

            ' The label starts hidden and is shown when either rule matches: userType 0 with any
            ' mode except "H", or userType 2 with mode "I". For example, userType 2 in mode "H"
            ' leaves it hidden.
            lblEnterOrder_NotAllowed.Visible = False
            If userType = 0 AndAlso (Not programMode = "H") Then
                lblEnterOrder_NotAllowed.Location = New Point(672, 117)
                lblEnterOrder_NotAllowed.Size = New Size(336, 56)
                lblEnterOrder_NotAllowed.Visible = True
            End If
            If userType = 2 AndAlso programMode = "I" Then
                lblEnterOrder_NotAllowed.Location = New Point(672, 117)
                lblEnterOrder_NotAllowed.Size = New Size(336, 56)
                lblEnterOrder_NotAllowed.Visible = True
            End If

            With fgOpenInterest
                .Redraw = RedrawSettings.flexRDNone
                'highlight the headers
                .let_Cell(CellPropertySettings.flexcpBackColor, 0, 1, 0, 1, &HB3E4FF)
                .let_Cell(CellPropertySettings.flexcpFontBold, 0, 1, 0, 1, True)
                .let_Cell(CellPropertySettings.flexcpBackColor, 0, 3, 0, 3, &HB3E4FF)
                .let_Cell(CellPropertySettings.flexcpFontBold, 0, 3, 0, 3, True)
                .let_Cell(CellPropertySettings.flexcpBackColor, 0, 5, 0, 5, &HB3E4FF)
                .let_Cell(CellPropertySettings.flexcpFontBold, 0, 5, 0, 5, True)
                .Redraw = RedrawSettings.flexRDDirect
            End With

            With fgFF_Price
                .AllowUserResizing = AllowUserResizeSettings.flexResizeColumns
            End With

            ' When foreign futures are not both tradable and enabled, the not-tradable labels are
            ' moved to (0,44). The average-price search controls and the chart button are hidden
            ' as well.
            If isFFTradable AndAlso FFEnabled Then
                lblFF_notTradable.Visible = False
                lblFFP_notTradable.Visible = False


            Else
                lblFF_notTradable.Visible = True
                lblFFP_notTradable.Visible = True
                lblFF_Default.Visible = False
                lblFF_notTradable.Location = New Point(0, 44)
                lblFFP_notTradable.Location = New Point(0, 44)

                cboFFP_AvgAC.Visible = False
                lblFFP_AvgAC.Visible = False
                btnFFP_AvgSearchAC.Visible = False
                btnFFP_AvgDisplay.Visible = False
                chkFFP_AvgDayTrade.Visible = False
                lblFFP_FFAC.Visible = False
                lblFFP_Line1.Visible = False
                lblFFP_Line2.Visible = False

                btn_FFChartShow.Visible = False

            End If

            With fgOpt_PriceGrid
                ' Two rows are kept. Only fixed cells may merge, and merging is allowed on row 0
                ' but not on row 1.
                .Rows = 2
                .MergeCells = MergeSettings.flexMergeFixedOnly
                .set_MergeRow(0, True)
                .set_MergeRow(1, False)

                ' Row 1 is styled in two column groups, 0 to 5 and 7 to 12, with colour pairs
                ' mirrored around column 6. Column 6 gets no colour or bold here.
                .let_Cell(CellPropertySettings.flexcpForeColor, 1, 0, 1, 1, &H4000)
                .let_Cell(CellPropertySettings.flexcpForeColor, 1, 2, 1, 3, &HC0)
                .let_Cell(CellPropertySettings.flexcpForeColor, 1, 4, 1, 5, &HC00000)

                .let_Cell(CellPropertySettings.flexcpForeColor, 1, 7, 1, 8, &HC0)
                .let_Cell(CellPropertySettings.flexcpForeColor, 1, 9, 1, 10, &HC00000)
                .let_Cell(CellPropertySettings.flexcpForeColor, 1, 11, 1, 12, &H4000)

                .let_Cell(CellPropertySettings.flexcpFontBold, 1, 0, 1, 5, True)
                .let_Cell(CellPropertySettings.flexcpFontBold, 1, 7, 1, 12, True)
            End With


            With fgOpt_Price
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 4, 0, 4, &HC0)
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 5, 0, 5, &HC00000)
                .let_Cell(CellPropertySettings.flexcpForeColor, 0, 6, 0, 6, &H4000)
                .let_Cell(CellPropertySettings.flexcpFontBold, 0, 4, 0, 6, True)
            End With

            ' The pull-all button appears only when bulkCancelNumber is exactly -1. Any other
            ' value, including 0, hides it.
            If bulkCancelNumber = -1 Then
                btnOrder_PullAll.Visible = True
            Else
                btnOrder_PullAll.Visible = False
            End If

            With fgOrder_NotDone
                ' Rows = 1 cuts the grid to a single row, so any rows left from earlier are
                ' dropped. Column 8 sorts numerically, largest first.
                .Rows = 1
                .set_ColDataType(4, DataTypeSettings.flexDTStringC)
                .set_ColDataType(6, DataTypeSettings.flexDTStringC)
                .set_ColSort(8, SortSettings.flexSortNumericDescending)
            End With

            With fgOrder_Done
                .Rows = 1
                .set_ColDataType(5, DataTypeSettings.flexDTStringC)
                .set_ColDataType(7, DataTypeSettings.flexDTStringC)
                .set_ColDataType(8, DataTypeSettings.flexDTStringC)
            End With

            ' The foreign-futures order grids use the same column indices and types as the local
            ' grids above.
            With fgOrder_NotDoneFF
                .Rows = 1
                .set_ColDataType(4, DataTypeSettings.flexDTStringC)
                .set_ColDataType(6, DataTypeSettings.flexDTStringC)
                .set_ColSort(8, SortSettings.flexSortNumericDescending)
            End With

            With fgOrder_DoneFF
                .Rows = 1
                .set_ColDataType(5, DataTypeSettings.flexDTStringC)
                .set_ColDataType(7, DataTypeSettings.flexDTStringC)
                .set_ColDataType(8, DataTypeSettings.flexDTStringC)
            End With

            lblOrder_Count.Visible = False
            lblOrder_CountFF.Visible = False
            ' Both order tab controls start on their first tab, index 0.
            AxSSTabOrder_NotDone.Tab = 0
            AxSSTabOrder_NotDoneFF.Tab = 0

            ' The foreign-futures tabs take constForeignFuturesColor, while the two buttons are
            ' set explicitly to the default control colour.
            tabOrderType_Foreign.BackColor = constForeignFuturesColor
            btnOrderFF.BackColor = Control.DefaultBackColor
            AxSSTabOrder_NotDoneFF.BackColor = constForeignFuturesColor
            btnOrder_PrintFF.BackColor = Control.DefaultBackColor
            AxSSTabOrder_DoneFF.BackColor = constForeignFuturesColor


            'show the checkbox if the user is allowed to enter the AO orders
            If isAOAllowed Then
                chkEnterOrder_AO.Enabled = True
                chkEnterOrder_AO.Visible = True
            Else
                chkEnterOrder_AO.Enabled = False
                chkEnterOrder_AO.Visible = False
            End If

            With fgFuncKey_OCO
                .set_ColDataType(0, DataTypeSettings.flexDTStringC)
            End With

            ' When the special OCO function is off, the OCO and auto-OCO grids, their labels and
            ' their remove buttons are all hidden.
            If Not isSpecialFunctionOCOEnabled Then
                fgFuncKey_AutoOCO.Visible = False
                fgFuncKey_OCO.Visible = False
                lblFuncKey_AutoOCO.Visible = False
                btnFuncKey_RemoveAutoOCO.Visible = False
                btnFuncKey_RemoveOCO.Visible = False
                lblFuncKey_OCO.Visible = False
            End If

            ' charting layout
            With gpBoxChart_MA
                ' The moving-average and indicator group boxes are placed exactly over the
                ' chart-type box, so the three share one spot.
                .Location = gpBoxChart_Type.Location
            End With
            With gpBoxChart_Indicator
                .Location = gpBoxChart_Type.Location
            End With

            With panelStopLimit_Advanced
                ' The advanced and the two server stop-limit panels take the basic panel's
                ' location, giving four overlapping panels.
                .Location = panelStopLimit_Basic.Location
            End With

            With panelStopLimit_ServerBasic
                .Location = panelStopLimit_Basic.Location
            End With

            With panelStopLimit_Server
                .Location = panelStopLimit_Basic.Location
            End With

            ' Bringing the basic panel forward makes it the top one of the stacked panels, and the
            ' server stop-loss group box is raised above it after that.
            panelStopLimit_Basic.BringToFront()
            GB_ServerStopLoss.BringToFront()

            With fgSettings_AC
                .set_ColDataType(0, DataTypeSettings.flexDTStringC)
                .set_ColDataType(1, DataTypeSettings.flexDTStringC)
                .set_ColDataType(2, DataTypeSettings.flexDTStringC)
            End With


            ' remove the 20 depth if it is not allowed
            If Not is20PriceDepthEnabled Then
                ' Removing the tab page takes it out of tabMain. The selection is then reset to
                ' the first remaining page.
                tabMain.Controls.Remove(tab20Depth)
                tabMain.SelectedIndex = 0

                With fg20PriceDepth
                    ' Redraw is turned off and straight back on with nothing in between.
                    .Redraw = RedrawSettings.flexRDNone
                    .Redraw = RedrawSettings.flexRDDirect
                End With

                lbl20PriceDepth_PowerBarBid.BackColor = System.Drawing.Color.Red
                lbl20PriceDepth_PowerBarAsk.BackColor = System.Drawing.Color.Blue

            End If

        Catch ex As Exception
            ' Any exception ends the remaining layout steps and is logged with the form and method
            ' names.
            writeErrorLog("frmMain", "initComponentsLayouts", ex, "", "", False)
        End Try
    End Sub


End Class
