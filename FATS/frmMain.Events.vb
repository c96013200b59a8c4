' Event handlers of the main trading window. They open helper windows (order cancel, price depth,
' charts, margin table, search dialogs, order entry pop-ups), start and stop the foreign futures
' quote feed, and step stop-limit prices and quantities from scroll bars. Most helper windows come
' from getInstance, while the ten-depth and order-entry pop-ups are created with New on each
' click. Dialogs that report back get a delegate through whenThisFormClose, and search dialogs
' also get an initiator value. Quote start and stop share AllowFFMonitor, connIDForeignFutures and
' CurrentFFMonitorContract, and switch the same controls between two layouts.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Convert
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Define Objects"

#Region "New Events"
    ''' <summary>
    ''' Opens the cancel dialog for the double-clicked row of the foreign futures not-done grid.
    ''' Column 8 of that row holds the key used both to check that the order exists and to fetch it.
    ''' </summary>
    Private Sub _fgOrder_NotDoneFF_DblClick_Pending(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            With Me.fgOrder_NotDoneFF
                ' Row 0 is the header. AndAlso stops evaluation when the row is 0, so CInt never
                ' reads the header cell.
                If .Row > 0 AndAlso Order.isOrderExist("F", 1, CInt(.TextMatrix(.Row, 8))) = True Then

                    '2006/01/16
                    Dim ordObj As Order = Order.getOrderFromCollections("F", Me.fgOrder_NotDoneFF.TextMatrix(Me.fgOrder_NotDoneFF.Row, 8), 1)
                    ' The collection lookup can still return Nothing after isOrderExist succeeded,
                    ' and then no dialog opens.
                    If IsNothing(ordObj) = False Then

                        Dim frm As frmOrderCancel = frmOrderCancel.getInstance
                        ' The delegate is set before initForm and Show. Each double-click replaces
                        ' the delegate held by the instance from getInstance.
                        frm.whenThisFormClose = AddressOf notifiedFromOrderCancel
                        frm.Focus()
                        frm.initForm(ordObj, False)

                        frm.Show()

                    End If
                End If
            End With


        Catch ex As Exception
            Call writeErrorLog("frmMain", "_fgOrder_NotDoneFF_DblClick_Pending", ex, "", "", True)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Detaches the twenty-level price depth: it hides every embedded depth control on the main
    ''' form, including this button, and then shows the separate frm20Price window.
    ''' </summary>
    Private Sub BtnEject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEject.Click

        Dim FFObj As frm20Price = frm20Price.getInstance

        FFObj.TopMost = False '因為把frmFFPrice 包在frmOrderCancel裏 ，運作時會出現在frmOrderCancel的前面 ,防堵bug 永遠不會放到mainForm  2006/01/04

        Price20Depth_Eject = True '避免在關掉 frm20Price時 又叫出 frmOrderCancel
        Me.lbl20PriceDepth.Visible = False
        Me.cbo20PriceDepth_Contract.Visible = False
        Me.btn20PriceDepth_Connect.Visible = False
        Me.btn20PriceDepth_Remove.Visible = False
        Me.fg20PriceDepth.Visible = False
        Me.lbl20PriceDepth_PowerBarAsk.Visible = False
        Me.lbl20PriceDepth_PowerBarBid.Visible = False
        Me.lbl20PriceDepth_PowerBars.Visible = False
        Me.lbl20PriceDepth_Contract.Visible = False
        Me.gpBox20PriceDepth_Contract.Visible = False
        Me.BtnEject.Visible = False


        FFObj.Show()


    End Sub
    ''' <summary>
    ''' The prompt price box is editable only while its checkbox is checked, and it becomes
    ''' read-only again as soon as the box is cleared.
    ''' </summary>
    Private Sub chkSettings_Prompt_Stock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSettings_Prompt_Stock.CheckedChanged
        Me.txtSettings_PromptPrice_Stock.ReadOnly = Not Me.chkSettings_Prompt_Stock.Checked
    End Sub

    ''' <summary>
    ''' The graph window is shown without TopMost, unlike the margin table and search windows below.
    ''' </summary>
    Private Sub btn_FFChartShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FFChartShow.Click
        Dim frmGraph As frmFFGraph = frmFFGraph.getInstance
        frmGraph.TopMost = False '避免在運作時會出現在其他視窗的前面  2006/01/04
        frmGraph.Show()

    End Sub

    ''' <summary>
    ''' The margin table is both TopMost and owned by the main form, so it stays above it and is
    ''' minimized and closed together with it.
    ''' </summary>
    Private Sub btnMarginTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMarginTable.Click

        Dim frmMragin As frmMarginTable = frmMarginTable.getInstance
        frmMragin.TopMost = True

        frmMragin.Owner = Me
        frmMragin.Show()

    End Sub

    ''' <summary>
    ''' The user-defined components are disabled during the switch. Finally turns all four back on
    ''' even if changeMarketDataContracts throws.
    ''' </summary>
    Private Sub btnMarketData_ShowDefault2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarketData_ShowDefault2.Click
        Try
            '2010/08/30 a.顯示價格資料增加商品
            changeMarketData_UserDefinedComponentsState(False, False, False, False)
            changeMarketDataContracts(-2) '-2 == ElementsDefault2
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnMarketData_ShowDefault_Click", ex, "", "", False)
        Finally
            changeMarketData_UserDefinedComponentsState(True, True, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Starts foreign futures quotes and switches the panel to its quote layout. The widths 136 and
    ''' 248 pair with 256 and 368, which ButStopFFPrice_Click restores.
    ''' </summary>
    Public Sub butRecFFPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRecFFPrice.Click
        '顯示國外期貨報價 (Display foreign futures price)

        'DNA行情部份
        Me.butRecFFPrice.Enabled = False
        ' AllowFFMonitor is raised before the connection and subscription below.
        ' ButStopFFPrice_Click lowers it first.
        AllowFFMonitor = True
        ' A connection is opened only when both flags are True. Otherwise connIDForeignFutures
        ' keeps whatever value it already had.
        If FFEnabled = True AndAlso isFFTradable = True Then connIDForeignFutures = SLS_ConnectWDS(WDSIPForeignFutures, " ")
        ' The cached entry for the first default contract is dropped just before
        ' addMonitorContract subscribes to that same contract.
        Call ContractInformation.delContract(CStr(defaultContractsFF(1))) '避免行情儲存在ContractInformation佔記憶體

        Call addMonitorContract(defaultContractsFF(1))

        fgFF_PriceChangePage()
        '系統選單 Display foreign futures price
        Me.butRecFFPrice.Visible = False
        Me.fgFF_Price.Visible = True
        Me.cboFF_DefaultMarket.Width = 136

        Me.gpBoxFF_Default.Width = 248

        Me.ButStopFFPrice.Visible = True
        Me.butRecFFPrice.Enabled = True

    End Sub

    ''' <summary>
    ''' Reverses butRecFFPrice_Click: unsubscribes every grid row, disconnects, clears cached
    ''' contracts and monitoring state, and restores the wide layout with the start button.
    ''' </summary>
    Private Sub ButStopFFPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButStopFFPrice.Click

        Me.ButStopFFPrice.Enabled = False
        AllowFFMonitor = False

        ' Unsubscribing and disconnecting are guarded by the same two flags that guard the connect
        ' call in butRecFFPrice_Click.
        If FFEnabled = True AndAlso isFFTradable = True Then

            '停止顯示國外期貨報價

            '2006/01/13 為了停止行情接收
            Dim r As Integer
            With Me.fgFF_Price
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone  '抗閃燕 (2002/07/10)

                ' A failure while unsubscribing one row is swallowed, so the later rows are still
                ' unsubscribed, the grid is still cleared and the connection is still dropped below.
                Try

                    ' Row 0 is the header. Column 14 of each data row holds the contract passed to
                    ' delMonitorContract.
                    For r = 1 To .Rows - 1
                        Try
                            Call delMonitorContract(.TextMatrix(r, 14), True) 'note DNA
                        Catch ex As Exception

                        End Try
                    Next
                Catch ex As Exception

                End Try

                ' Setting Rows to 1 drops every data row and keeps only the header, so a later
                ' start fills an empty grid.
                .Rows = 1

            End With

            '斷DNA 
            If connIDForeignFutures <> -1 Then SLS_DisconnectWDS(connIDForeignFutures)
        End If

        '停止行情時,把CurrentFFMonitorContract設定為初始值必須放在其他停止動作的後頭,避免SLS Access Violation   2006/01/04
        Call ContractInformation.delContract(CStr(defaultContractsFF(1))) '避免行情儲存在ContractInformation佔記憶體
        Call ContractInformation.delContract(CurrentFFMonitorContract) '避免行情儲存在ContractInformation佔記憶體   2006.05.26  (因為在沒有行情的時候 發gettext 沒有改變currentMonitorContract 造成行情更新到 1月12)
        CurrentFFMonitorContract = "" '將目前監控契約重設為 "" ,避免FF未被選擇行情就更新了,導致changeMOnitorContent時莫名抓到不是預設行情的商品
        Call ContractInformation.delContract("") '刪除CurrentFFMonitorContract="" default到1600機率      

        currentFFSelectionIndex = -1 '設定目前選單為初始值，避免不是程式發動的highlight change event仍顯示之前選單值，導致monitorContract誤認
        Me.cboFF_DefaultMarket.SelectedIndex = 0  '初始選單 ，避免不是程式發動的highlight change event仍顯示之前選單值，導致monitorContract誤認
        Me.fgFF_Price.Visible = False
        Me.butRecFFPrice.Visible = True
        ' These widths and visibility changes are the exact inverse of the layout set in
        ' butRecFFPrice_Click.
        Me.cboFF_DefaultMarket.Width = 256

        Me.gpBoxFF_Default.Width = 368
        Me.ButStopFFPrice.Visible = False
        ' The stop button is re-enabled only after all cleanup. It is hidden at this point, so it
        ' cannot be clicked until quotes are started again.
        Me.ButStopFFPrice.Enabled = True

    End Sub

    ''' <summary>
    ''' Opens the advanced chart in Internet Explorer unless a shell window already shows it. The
    ''' button is disabled while the windows are searched.
    ''' </summary>
    Private Sub ButAdvFutChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAdvFutChart.Click
        Try
            Me.ButAdvFutChart.Enabled = False
            Dim olApps As New SHDocVw.ShellWindows
            Dim OLE As SHDocVw.InternetExplorer
            Dim count As Object
            Dim sURL As String
            Dim bFound As Boolean = False
            Dim sWeb As String = AdvChartWeb(1)
            Dim cnt As Integer = olApps.Count

            ' ShellWindows lists the open Explorer and Internet Explorer windows. Document.url is
            ' late-bound, so a window without such a document throws, and the inner Catch moves on
            ' to the next one.
            For Each OLE In olApps
                Try
                    count = OLE.Document
                    sURL = count.url

                    ' CompareMethod.Text makes InStr case-insensitive, and the chart address may
                    ' appear anywhere in the URL. For example, a page opened by OpenIE with its
                    ' ?id=...&key=... query still matches.
                    If InStr(sURL, sWeb, CompareMethod.Text) > 0 Then
                        bFound = True
                        Me.ButAdvFutChart.Enabled = True
                        ' A matching window is left as it is and no second one is opened.
                        Exit Sub
                    End If
                Catch ex As System.Exception

                End Try
            Next

            ' Reached only when no open window contains the chart address.
            OpenIE()
            Me.ButAdvFutChart.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the chart address from AdvChartWeb(1) with the login account as id and GetEncryptStr
    ''' of that account as key. It then opens it in a new Internet Explorer instance created through
    ''' COM.
    ''' </summary>
    Private Sub OpenIE()
        Try
            Dim roConnector As RM_FATS.RMService = modConnector_LF.getInstance()
            Dim user As String = roConnector.GetEncryptStr(loginAccount)
            Dim sWeb As String = AdvChartWeb(1) & "?id=" & loginAccount & "&key=" & user & "&src=Charting"
            ' This is late-bound. Any failure here or below is logged.
            Dim ie As SHDocVw.InternetExplorer = CreateObject("InternetExplorer.Application")
            ie.Navigate2(sWeb)
            ie.Resizable = True
            ' The window gets a fixed size of 1150 by 800 with the toolbar off, and is made
            ' visible only after this setup.
            ie.Width = 1150
            ie.Height = 800
            ie.ToolBar = 0
            ie.Visible = True
            ie.Document.title = "Cyrirel Chart - Beta Version"
        Catch ex As Exception
            Call writeErrorLog("frmMain", "OpenIE", ex, "", "", False)
        End Try

    End Sub

    Private Sub CloseIEChart()
        Try
            'This sub is not use now
            Dim olApps As New SHDocVw.ShellWindows
            Dim OLE As SHDocVw.InternetExplorer
            Dim count As Object
            Dim sURL As String
            Dim bFound As Boolean = False
            Dim sWeb As String = AdvChartWeb(1)
            Dim cnt As Integer = olApps.Count

            For Each OLE In olApps
                Try
                    count = OLE.Document
                    sURL = count.url

                    If InStr(sURL, sWeb, CompareMethod.Text) > 0 Then
                        OLE.Quit()
                    End If
                Catch ex As System.Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Syncs the order entry panel with the price grid. It switches the displayed contract to the
    ''' current bid/ask contract, copies the price from row 0 column 4, and resets the
    ''' duplicate-check box and quantity on every click.
    ''' </summary>
    Private Sub fgPrice_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgPrice.ClickEvent
        Try

            With Me.fgPrice

                '2009/06/27 與契約資料庫同步化 Synchronize contract database

                '2009/06/19 Price 從fgBidAndAskCurrentContract抓取  
                Call changeDisplayContract(ContractInformation.fgBidAndAskCurrentContract)

                '交易系統將用到 Trade system will affect

                '2010/07/30 When start, price in order panel sync with fgPrice.
                If chkEnterOrder_AO.Checked = False AndAlso IsNumeric(.TextMatrix(0, 4)) Then
                    ' The price is copied only when the AO box is clear. IsNumeric keeps CDbl from
                    ' failing on a cell with text such as a dash. The format string is chosen from
                    ' the same cell text.
                    txtEnterOrder_Price.Text = Format(CDbl(.TextMatrix(0, 4)), getAppropriateNumberFormat(.TextMatrix(0, 4)))
                End If
                ' The checkbox shows the inverse of the setting: when orderRequireCheckDuplicate
                ' is True, the skip box is unchecked.
                chkSettings_SkipDuplicate.Checked = Not orderRequireCheckDuplicate
                txtEnterOrder_Quantity.Text = CStr(orderDefaultQuantity)
            End With

        Catch ex As Exception
            Call writeErrorLog("frmMain", "fgPrice_ClickEvent", ex, "", "", False)
        End Try

    End Sub
    ''' <summary>
    ''' The fast trade window is owned by the main form, so it stays in front of it and closes with
    ''' it.
    ''' </summary>
    Private Sub btnFastTrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFastTrade.Click
        Dim frm As frmFastTrade = frmFastTrade.getInstance
        frm.Owner = Me
        frm.Show()
    End Sub

    Private Sub btnAdd10DepthPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd10DepthPrice.Click
        ' New pop-ups are allowed only while the counter is below 5. At 5 or more, the limit
        ' message is shown instead.
        If PopUp10Depth_Counter < 5 Then
            ' A new instance is created on each click, so several depth windows can be open at
            ' once.
            Dim frm As New frm10DepthPopUp()
            frm.Owner = Me
            frm.Show()
        Else
            MessageBox.Show(langString(890), title, MessageBoxButtons.OK, MessageBoxIcon.Information) ' 已顯示達上限 Show Over 5 Windows
        End If

    End Sub


    ''' <summary>
    ''' Moves the advanced chart button into gpBoxChart_Type at a fixed position and size, and hides
    ''' Label_Panel. Repeated clicks give the same result.
    ''' </summary>
    Private Sub ButBasFutChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButBasFutChart.Click

        ButAdvFutChart.Parent = gpBoxChart_Type
        ButAdvFutChart.BackColor = Color.LightCyan
        ButAdvFutChart.Location = New Point(160, 24)
        ButAdvFutChart.Size = New Size(156, 32)
        Label_Panel.Visible = False
    End Sub


    ''' <summary>
    ''' Like the depth pop-up, each click creates a separate order entry window owned by the main
    ''' form.
    ''' </summary>
    Private Sub btnPopUp_EnterOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPopUp_EnterOrder.Click '   2010/06/21
        Dim frm As New frmPopUp_InputOrder()
        frm.Owner = Me
        frm.Show()
    End Sub

    ''' <summary>
    ''' RemoveAll clears every tooltip registered on ToolTip_10Depth, not only the one for this
    ''' button.
    ''' </summary>
    Private Sub btnAdd10DepthPrice_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd10DepthPrice.MouseLeave
        Try
            ToolTip_10Depth.RemoveAll()
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnAdd10DepthPrice_MouseLeave", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The tooltip text is set again on every mouse move over the button, and MouseLeave removes
    ''' it.
    ''' </summary>
    Private Sub btnAdd10DepthPrice_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAdd10DepthPrice.MouseMove
        Try
            ToolTip_10Depth.SetToolTip(btnAdd10DepthPrice, langString(896)) '新增價格十檔
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnAdd10DepthPrice_MouseMove", ex, "", "", False)
        End Try
    End Sub
    ''' <summary>
    ''' RemoveAll clears every tooltip registered on ToolTip_AddTradeWin when the pointer leaves the
    ''' button.
    ''' </summary>
    Private Sub btnPopUp_EnterOrder_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPopUp_EnterOrder.MouseLeave
        Try
            ToolTip_AddTradeWin.RemoveAll()
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnPopUp_EnterOrder_MouseLeave", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the tooltip again on every move, matching the ten-depth button pattern above.
    ''' </summary>
    Private Sub btnPopUp_EnterOrder_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPopUp_EnterOrder.MouseMove
        Try
            ToolTip_AddTradeWin.SetToolTip(btnPopUp_EnterOrder, langString(897)) '新增下單視窗
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnPopUp_EnterOrder_MouseMove", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the contract search for the server-condition fields. The three contract-search buttons
    ''' differ only in the initiator value they pass.
    ''' </summary>
    Private Sub btnStopLimit_ServerConditionSearchContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_ServerConditionSearchContract.Click
        '查詢Server Condition期貨商品
        Try
            Dim frm As frmSearchContract = frmSearchContract.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchContract
            frm.initiator = searchFromStopLimitServerCondition

            frm.Show()
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnStopLimit_ServerConditionSearchContract_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the price step from the contract's trade type: type 1 steps by 1, type 3 by 0.01, and
    ''' type 10 by getFFSpread of the contract. Any other type leaves the box unchanged.
    ''' getContractTradeType may run up to three times per event.
    ''' </summary>
    Private Sub VScrollBarStopLimit_ServerConditionPrice_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_ServerConditionPrice.Scroll
        Try
            If ContractInformation.getContractTradeType(Me.txtStopLimit_ServerConditionContract.Text) = 1 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerConditionPrice, Me.VScrollBarStopLimit_ServerConditionPrice, e, 21, 1)

            ElseIf ContractInformation.getContractTradeType(Me.txtStopLimit_ServerConditionContract.Text) = 3 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerConditionPrice, Me.VScrollBarStopLimit_ServerConditionPrice, e, 21, 0.01)

            ElseIf ContractInformation.getContractTradeType(Me.txtStopLimit_ServerConditionContract.Text) = 10 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerConditionPrice, Me.VScrollBarStopLimit_ServerConditionPrice, e, 21, getFFSpread(Me.txtStopLimit_ServerConditionContract.Text))
            End If
        Catch ex As Exception
            Call writeErrorLog("frmMain", "VScrollBarStopLimit_ServerConditionPrice_Scroll", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the account search for server-order fields. The result comes back through
    ''' notifiedFromSearchAccount.
    ''' </summary>
    Private Sub btnStopLimit_ServerOrderSearchAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_ServerOrderSearchAC.Click
        '查詢StoreStopLimi帳號
        Try
            Dim frm As frmSearchAccount = frmSearchAccount.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchAccount '用這樣的方式consume刪了也無所謂
            frm.initiator = searchFromStopLimitServerOrder

            frm.Show()
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnStopLimit_ServerOrderSearchAC_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the server-condition search, but tags the request as coming from the
    ''' server-order fields.
    ''' </summary>
    Private Sub btnStopLimit_ServerOrderSearchContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_ServerOrderSearchContract.Click
        '查詢StoreStopLimi期貨商品
        Try
            Dim frm As frmSearchContract = frmSearchContract.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchContract '用這樣的方式consume刪了也無所謂
            frm.initiator = searchFromStopLimitServerOrder

            frm.Show()
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnStopLimit_ServerOrderSearchContract_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same trade-type-to-step mapping as the server-condition price, applied to the
    ''' server-order contract and price box.
    ''' </summary>
    Private Sub VScrollBarStopLimit_ServerOrderPrice_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_ServerOrderPrice.Scroll
        Try
            If ContractInformation.getContractTradeType(Me.txtStopLimit_ServerOrderContract.Text) = 1 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerOrderPrice, Me.VScrollBarStopLimit_ServerOrderPrice, e, 21, 1)

            ElseIf ContractInformation.getContractTradeType(Me.txtStopLimit_ServerOrderContract.Text) = 3 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerOrderPrice, Me.VScrollBarStopLimit_ServerOrderPrice, e, 21, 0.01)

            ElseIf ContractInformation.getContractTradeType(Me.txtStopLimit_ServerOrderContract.Text) = 10 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerOrderPrice, Me.VScrollBarStopLimit_ServerOrderPrice, e, 21, getFFSpread(Me.txtStopLimit_ServerOrderContract.Text))
            End If
        Catch ex As Exception
            Call writeErrorLog("frmMain", "VScrollBarStopLimit_ServerOrderPrice_Scroll", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The quantity always steps by 1, whatever the contract.
    ''' </summary>
    Private Sub VScrollBarStopLimit_ServerOrderQuantity_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_ServerOrderQuantity.Scroll
        Try
            updateTextBoxByScrollBar(Me.txtStopLimit_ServerOrderQuantity, Me.VScrollBarStopLimit_ServerOrderQuantity, e, 21, 1)
        Catch ex As Exception
            Call writeErrorLog("frmMain", "VScrollBarStopLimit_ServerOrderQuantity_Scroll", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Contract search for the basic-condition fields. The shared search form is marked with
    ''' searchFromStopLimitServerBasicCondition.
    ''' </summary>
    Private Sub btnStopLimit_ServerBasicConditionSearchContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopLimit_ServerBasicConditionSearchContract.Click
        '查詢StoreStopLimi期貨商品Basic Condition
        Try
            Dim frm As frmSearchContract = frmSearchContract.getInstance
            frm.TopMost = True
            frm.whenThisFormClose = AddressOf notifiedFromSearchContract '用這樣的方式consume刪了也無所謂
            frm.initiator = searchFromStopLimitServerBasicCondition

            frm.Show()
        Catch ex As Exception
            Call writeErrorLog("frmMain", "btnStopLimit_ServerBasicConditionSearchContract_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same step mapping as the other stop-limit price scroll bars, keyed on the
    ''' basic-condition contract text.
    ''' </summary>
    Private Sub VScrollBarStopLimit_ServerBasicConditionPrice_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBarStopLimit_ServerBasicConditionPrice.Scroll
        Try

            If ContractInformation.getContractTradeType(Me.txtStopLimit_ServerBasicConditionContract.Text) = 1 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerBasicConditionPrice, Me.VScrollBarStopLimit_ServerBasicConditionPrice, e, 21, 1)

            ElseIf ContractInformation.getContractTradeType(Me.txtStopLimit_ServerBasicConditionContract.Text) = 3 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerBasicConditionPrice, Me.VScrollBarStopLimit_ServerBasicConditionPrice, e, 21, 0.01)

            ElseIf ContractInformation.getContractTradeType(Me.txtStopLimit_ServerBasicConditionContract.Text) = 10 Then

                updateTextBoxByScrollBar(Me.txtStopLimit_ServerBasicConditionPrice, Me.VScrollBarStopLimit_ServerBasicConditionPrice, e, 21, getFFSpread(Me.txtStopLimit_ServerBasicConditionContract.Text))
            End If

        Catch ex As Exception
            Call writeErrorLog("frmMain", "VScrollBarStopLimit_ServerBasicConditionPrice_Scroll", ex, "", "", False)
        End Try
    End Sub

#End Region
End Class
