Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows Form Designer generated code
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.txtEnterOrder_Price.Size = New System.Drawing.Size(88, 22)
        Me.txtEnterOrder_Price.TabIndex = 28
        Me.txtEnterOrder_Price.Text = ""
        Me.btnSearchContract.Location = New System.Drawing.Point(144, 8)
        Me.btnSearchContract.Name = "btnSearchContract"
        Me.btnSearchContract.Size = New System.Drawing.Size(24, 24)
        Me.btnSearchContract.TabIndex = 3
        Me.btnSearchContract.Text = "S"
        Me.btnQuoteRequest.Location = New System.Drawing.Point(576, 32)
        Me.btnQuoteRequest.Name = "btnQuoteRequest"
        Me.btnQuoteRequest.Size = New System.Drawing.Size(88, 24)
        Me.btnQuoteRequest.TabIndex = 43
        Me.btnQuoteRequest.Text = "Quote Request"
        Me.lblBidAskCurrentContract.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBidAskCurrentContract.Location = New System.Drawing.Point(256, 8)
        Me.lblBidAskCurrentContract.Name = "lblBidAskCurrentContract"
        Me.lblBidAskCurrentContract.Size = New System.Drawing.Size(400, 24)
        Me.lblBidAskCurrentContract.TabIndex = 44
        Me.lblBidAskCurrentContract.Text = "..."
        Me.lblBidAskCurrentContract.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEnterOrder_MarkupDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterOrder_MarkupDetails.Location = New System.Drawing.Point(960, 80)
        Me.lblEnterOrder_MarkupDetails.Name = "lblEnterOrder_MarkupDetails"
        Me.lblEnterOrder_MarkupDetails.Size = New System.Drawing.Size(32, 16)
        Me.lblEnterOrder_MarkupDetails.TabIndex = 45
        Me.lblEnterOrder_MarkupDetails.Text = "0"
        Me.chkEnterOrder_Markup.Location = New System.Drawing.Point(872, 80)
        Me.chkEnterOrder_Markup.Name = "chkEnterOrder_Markup"
        Me.chkEnterOrder_Markup.Size = New System.Drawing.Size(88, 16)
        Me.chkEnterOrder_Markup.TabIndex = 46
        Me.chkEnterOrder_Markup.Text = "Markup By"
        Me.fgBidAndAskTitle.Location = New System.Drawing.Point(0, 85)
        Me.fgBidAndAskTitle.Name = "fgBidAndAskTitle"
        Me.fgBidAndAskTitle.OcxState = CType(resources.GetObject("fgBidAndAskTitle.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgBidAndAskTitle.Size = New System.Drawing.Size(662, 24)
        Me.fgBidAndAskTitle.TabIndex = 48
        Me.lblRecoveringOrder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lblRecoveringOrder.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecoveringOrder.Location = New System.Drawing.Point(880, 1)
        Me.lblRecoveringOrder.Name = "lblRecoveringOrder"
        Me.lblRecoveringOrder.Size = New System.Drawing.Size(24, 19)
        Me.lblRecoveringOrder.AutoSize = True
        Me.lblRecoveringOrder.TabIndex = 60
        Me.lblRecoveringOrder.Text = "Recovering Orders..."
        Me.lblRecoveringOrder.Visible = False
        Me.Button1.Location = New System.Drawing.Point(552, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 62
        Me.Button1.Text = "Button1 (NOT Visible)"
        Me.Button1.Visible = False
        Me.btnStatus_WebService.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStatus_WebService.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatus_WebService.Location = New System.Drawing.Point(0, 0)
        Me.btnStatus_WebService.Name = "btnStatus_WebService"
        Me.btnStatus_WebService.Size = New System.Drawing.Size(22, 22)
        Me.btnStatus_WebService.TabIndex = 63
        Me.btnStatus_WebService.Text = "W"
        Me.btnStatus_LocalFutures.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStatus_LocalFutures.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatus_LocalFutures.Location = New System.Drawing.Point(0, 0)
        Me.btnStatus_LocalFutures.Name = "btnStatus_LocalFutures"
        Me.btnStatus_LocalFutures.Size = New System.Drawing.Size(22, 22)
        Me.btnStatus_LocalFutures.TabIndex = 64
        Me.btnStatus_LocalFutures.Text = "P"
        Me.ToolTip_statusLocalFutures.SetToolTip(Me.btnStatus_LocalFutures, "Price")
        Me.btnStatus_Order.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStatus_Order.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatus_Order.Location = New System.Drawing.Point(0, 0)
        Me.btnStatus_Order.Name = "btnStatus_Order"
        Me.btnStatus_Order.Size = New System.Drawing.Size(22, 22)
        Me.btnStatus_Order.TabIndex = 65
        Me.btnStatus_Order.Text = "O"
        Me.ToolTip_statusOrder.SetToolTip(Me.btnStatus_Order, "Order")
        Me.panelStatus_WebService.Controls.Add(Me.btnStatus_WebService)
        Me.panelStatus_WebService.Location = New System.Drawing.Point(744, 0)
        Me.panelStatus_WebService.Name = "panelStatus_WebService"
        Me.panelStatus_WebService.Size = New System.Drawing.Size(22, 22)
        Me.panelStatus_WebService.TabIndex = 66
        Me.panelStatus_Order.Controls.Add(Me.btnStatus_Order)
        Me.panelStatus_Order.Location = New System.Drawing.Point(808, 0)
        Me.panelStatus_Order.Name = "panelStatus_Order"
        Me.panelStatus_Order.Size = New System.Drawing.Size(22, 22)
        Me.panelStatus_Order.TabIndex = 67
        Me.panelStatus_LocalFutures.Controls.Add(Me.btnStatus_LocalFutures)
        Me.panelStatus_LocalFutures.Location = New System.Drawing.Point(776, 0)
        Me.panelStatus_LocalFutures.Name = "panelStatus_LocalFutures"
        Me.panelStatus_LocalFutures.Size = New System.Drawing.Size(22, 22)
        Me.panelStatus_LocalFutures.TabIndex = 68
        Me.timerOpt_ChangeComponents.Interval = 1000
        Me.timerOpt_ChangeComponents.SynchronizingObject = Me
        Me.tabOrderType.Controls.Add(Me.tabOrderType_Local)
        Me.tabOrderType.Controls.Add(Me.tabOrderType_Foreign)
        Me.tabOrderType.ImageList = Me.imageListTabMain
        Me.tabOrderType.Location = New System.Drawing.Point(664, 176)
        Me.tabOrderType.Name = "tabOrderType"
        Me.tabOrderType.SelectedIndex = 0
        Me.tabOrderType.Size = New System.Drawing.Size(352, 528)
        Me.tabOrderType.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabOrderType.TabIndex = 69
        Me.tabOrderType_Local.Controls.Add(Me.btnOrder_PullAll)
        Me.tabOrderType_Local.Controls.Add(Me.fgOrder_Done)
        Me.tabOrderType_Local.Controls.Add(Me.fgOrder_NotDone)
        Me.tabOrderType_Local.Controls.Add(Me.panelOrder_NotifyOutstanding)
        Me.tabOrderType_Local.Controls.Add(Me.panelOrder_NotifyApproval)
        Me.tabOrderType_Local.Controls.Add(Me.panelOrder_NotifyPending)
        Me.tabOrderType_Local.Controls.Add(Me.btnOrder_Print)
        Me.tabOrderType_Local.Controls.Add(Me.chkOrder_DoneOnly)
        Me.tabOrderType_Local.Controls.Add(Me.txtOrder_AC)
        Me.tabOrderType_Local.Controls.Add(Me.btnOrder)
        Me.tabOrderType_Local.Controls.Add(Me.chkOrder_AC)
        Me.tabOrderType_Local.Controls.Add(Me.chkOrder_MyOrderOnly)
        Me.tabOrderType_Local.Controls.Add(Me.lblOrder_Count)
        Me.tabOrderType_Local.Controls.Add(Me.AxSSTabOrder_Done)
        Me.tabOrderType_Local.Controls.Add(Me.AxSSTabOrder_NotDone)
        Me.tabOrderType_Local.Location = New System.Drawing.Point(4, 22)
        Me.tabOrderType_Local.Name = "tabOrderType_Local"
        Me.tabOrderType_Local.Size = New System.Drawing.Size(344, 502)
        Me.tabOrderType_Local.TabIndex = 0
        Me.tabOrderType_Local.Text = "Local"
        Me.btnOrder_PullAll.BackColor = System.Drawing.Color.Red
        Me.btnOrder_PullAll.Location = New System.Drawing.Point(230, 16)
        Me.btnOrder_PullAll.Name = "btnOrder_PullAll"
        Me.btnOrder_PullAll.Size = New System.Drawing.Size(50, 20)
        Me.btnOrder_PullAll.TabIndex = 23
        Me.btnOrder_PullAll.Text = "Button1"
        Me.btnOrder_PullAll.Visible = False
        Me.fgOrder_Done.ContainingControl = Me
        Me.fgOrder_Done.Location = New System.Drawing.Point(4, 272)
        Me.fgOrder_Done.Name = "fgOrder_Done"
        Me.fgOrder_Done.OcxState = CType(resources.GetObject("fgOrder_Done.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgOrder_Done.Size = New System.Drawing.Size(336, 224)
        Me.fgOrder_Done.TabIndex = 13
        Me.tabOrderType_Foreign.BackColor = System.Drawing.SystemColors.Control
        Me.tabOrderType_Foreign.Controls.Add(Me.panelOrder_NotifyOutstandingFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.panelOrder_NotifyPendingFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.btnOrder_PrintFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.chkOrder_DoneOnlyFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.fgOrder_NotDoneFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.fgOrder_DoneFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.txtOrder_ACFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.btnOrderFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.chkOrder_ACFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.chkOrder_MyOrderOnlyFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.lblOrder_CountFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.AxSSTabOrder_DoneFF)
        Me.tabOrderType_Foreign.Controls.Add(Me.AxSSTabOrder_NotDoneFF)
        Me.tabOrderType_Foreign.Location = New System.Drawing.Point(4, 22)
        Me.tabOrderType_Foreign.Name = "tabOrderType_Foreign"
        Me.tabOrderType_Foreign.Size = New System.Drawing.Size(344, 502)
        Me.tabOrderType_Foreign.TabIndex = 1
        Me.tabOrderType_Foreign.Text = "Foreign"
        Me.panelOrder_NotifyOutstandingFF.BackColor = System.Drawing.Color.RoyalBlue
        Me.panelOrder_NotifyOutstandingFF.Location = New System.Drawing.Point(8, 8)
        Me.panelOrder_NotifyOutstandingFF.Name = "panelOrder_NotifyOutstandingFF"
        Me.panelOrder_NotifyOutstandingFF.Size = New System.Drawing.Size(56, 8)
        Me.panelOrder_NotifyOutstandingFF.TabIndex = 34
        Me.panelOrder_NotifyPendingFF.AccessibleRole = System.Windows.Forms.AccessibleRole.Link
        Me.panelOrder_NotifyPendingFF.BackColor = System.Drawing.Color.RoyalBlue
        Me.panelOrder_NotifyPendingFF.Location = New System.Drawing.Point(80, 8)
        Me.panelOrder_NotifyPendingFF.Name = "panelOrder_NotifyPendingFF"
        Me.panelOrder_NotifyPendingFF.Size = New System.Drawing.Size(40, 8)
        Me.panelOrder_NotifyPendingFF.TabIndex = 35
        Me.btnOrder_PrintFF.Location = New System.Drawing.Point(304, 248)
        Me.btnOrder_PrintFF.Name = "btnOrder_PrintFF"
        Me.btnOrder_PrintFF.Size = New System.Drawing.Size(40, 20)
        Me.btnOrder_PrintFF.TabIndex = 32
        Me.btnOrder_PrintFF.Text = "Print"
        Me.chkOrder_DoneOnlyFF.Location = New System.Drawing.Point(232, 248)
        Me.chkOrder_DoneOnlyFF.Name = "chkOrder_DoneOnlyFF"
        Me.chkOrder_DoneOnlyFF.Size = New System.Drawing.Size(80, 16)
        Me.chkOrder_DoneOnlyFF.TabIndex = 31
        Me.chkOrder_DoneOnlyFF.Text = "Done Only"
        Me.fgOrder_NotDoneFF.ContainingControl = Me
        Me.fgOrder_NotDoneFF.Location = New System.Drawing.Point(4, 40)
        Me.fgOrder_NotDoneFF.Name = "fgOrder_NotDoneFF"
        Me.fgOrder_NotDoneFF.OcxState = CType(resources.GetObject("fgOrder_NotDoneFF.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgOrder_NotDoneFF.Size = New System.Drawing.Size(336, 200)
        Me.fgOrder_NotDoneFF.TabIndex = 25
        Me.fgOrder_DoneFF.ContainingControl = Me
        Me.fgOrder_DoneFF.Location = New System.Drawing.Point(4, 272)
        Me.fgOrder_DoneFF.Name = "fgOrder_DoneFF"
        Me.fgOrder_DoneFF.OcxState = CType(resources.GetObject("fgOrder_DoneFF.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgOrder_DoneFF.Size = New System.Drawing.Size(336, 224)
        Me.fgOrder_DoneFF.TabIndex = 27
        Me.txtOrder_ACFF.Location = New System.Drawing.Point(48, 248)
        Me.txtOrder_ACFF.Name = "txtOrder_ACFF"
        Me.txtOrder_ACFF.Size = New System.Drawing.Size(56, 20)
        Me.txtOrder_ACFF.TabIndex = 28
        Me.txtOrder_ACFF.Text = ""
        Me.btnOrderFF.Location = New System.Drawing.Point(236, 16)
        Me.btnOrderFF.Name = "btnOrderFF"
        Me.btnOrderFF.Size = New System.Drawing.Size(104, 20)
        Me.btnOrderFF.TabIndex = 24
        Me.btnOrderFF.Text = "Button1"
        Me.chkOrder_ACFF.Location = New System.Drawing.Point(112, 248)
        Me.chkOrder_ACFF.Name = "chkOrder_ACFF"
        Me.chkOrder_ACFF.Size = New System.Drawing.Size(48, 16)
        Me.chkOrder_ACFF.TabIndex = 29
        Me.chkOrder_ACFF.Text = "A/C"
        Me.chkOrder_MyOrderOnlyFF.Location = New System.Drawing.Point(160, 248)
        Me.chkOrder_MyOrderOnlyFF.Name = "chkOrder_MyOrderOnlyFF"
        Me.chkOrder_MyOrderOnlyFF.Size = New System.Drawing.Size(88, 16)
        Me.chkOrder_MyOrderOnlyFF.TabIndex = 30
        Me.chkOrder_MyOrderOnlyFF.Text = "My Orders"
        Me.lblOrder_CountFF.Location = New System.Drawing.Point(48, 250)
        Me.lblOrder_CountFF.Name = "lblOrder_CountFF"
        Me.lblOrder_CountFF.Size = New System.Drawing.Size(84, 16)
        Me.lblOrder_CountFF.TabIndex = 33
        Me.lblOrder_CountFF.Text = "Count"
        Me.AxSSTabOrder_DoneFF.ContainingControl = Me
        Me.AxSSTabOrder_DoneFF.Location = New System.Drawing.Point(2, 248)
        Me.AxSSTabOrder_DoneFF.Name = "AxSSTabOrder_DoneFF"
        Me.AxSSTabOrder_DoneFF.OcxState = CType(resources.GetObject("AxSSTabOrder_DoneFF.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSSTabOrder_DoneFF.Size = New System.Drawing.Size(342, 252)
        Me.AxSSTabOrder_DoneFF.TabIndex = 26
        Me.AxSSTabOrder_NotDoneFF.ContainingControl = Me
        Me.AxSSTabOrder_NotDoneFF.Location = New System.Drawing.Point(2, 16)
        Me.AxSSTabOrder_NotDoneFF.Name = "AxSSTabOrder_NotDoneFF"
        Me.AxSSTabOrder_NotDoneFF.OcxState = CType(resources.GetObject("AxSSTabOrder_NotDoneFF.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSSTabOrder_NotDoneFF.Size = New System.Drawing.Size(342, 228)
        Me.AxSSTabOrder_NotDoneFF.TabIndex = 23
        Me.lblEnterOrder_FFIndicator.Location = New System.Drawing.Point(863, 30)
        Me.lblEnterOrder_FFIndicator.Name = "lblEnterOrder_FFIndicator"
        Me.lblEnterOrder_FFIndicator.Size = New System.Drawing.Size(148, 26)
        Me.lblEnterOrder_FFIndicator.TabIndex = 70
        Me.lblEnterOrder_NotAllowed.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterOrder_NotAllowed.Location = New System.Drawing.Point(760, 128)
        Me.lblEnterOrder_NotAllowed.Name = "lblEnterOrder_NotAllowed"
        Me.lblEnterOrder_NotAllowed.Size = New System.Drawing.Size(160, 32)
        Me.lblEnterOrder_NotAllowed.TabIndex = 71
        Me.lblEnterOrder_NotAllowed.Text = "N / A"
        Me.lblEnterOrder_NotAllowed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMarginTable.Location = New System.Drawing.Point(576, 56)
        Me.btnMarginTable.Name = "btnMarginTable"
        Me.btnMarginTable.Size = New System.Drawing.Size(88, 24)
        Me.btnMarginTable.TabIndex = 72
        Me.btnMarginTable.Text = "Margin Table"
        Me.fgPriceTitle.Location = New System.Drawing.Point(0, 32)
        Me.fgPriceTitle.Name = "fgPriceTitle"
        Me.fgPriceTitle.OcxState = CType(resources.GetObject("fgPriceTitle.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgPriceTitle.Size = New System.Drawing.Size(571, 23)
        Me.fgPriceTitle.TabIndex = 74
        Me.fgPrice.Location = New System.Drawing.Point(0, 56)
        Me.fgPrice.Name = "fgPrice"
        Me.fgPrice.OcxState = CType(resources.GetObject("fgPrice.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgPrice.Size = New System.Drawing.Size(571, 23)
        Me.fgPrice.TabIndex = 73
        Me.btnFastTrade.BackColor = System.Drawing.Color.MistyRose
        Me.btnFastTrade.Location = New System.Drawing.Point(576, 8)
        Me.btnFastTrade.Name = "btnFastTrade"
        Me.btnFastTrade.Size = New System.Drawing.Size(88, 24)
        Me.btnFastTrade.TabIndex = 77
        Me.btnFastTrade.Text = "追價王"
        Me.btnAdd10DepthPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAdd10DepthPrice.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd10DepthPrice.ForeColor = System.Drawing.Color.Red
        Me.btnAdd10DepthPrice.Location = New System.Drawing.Point(646, 85)
        Me.btnAdd10DepthPrice.Name = "btnAdd10DepthPrice"
        Me.btnAdd10DepthPrice.Size = New System.Drawing.Size(16, 16)
        Me.btnAdd10DepthPrice.TabIndex = 79
        Me.btnAdd10DepthPrice.Text = "+"
        Me.lblName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(904, 60)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(200, 20)
        Me.lblName.TabIndex = 82
        Me.lblName.Text = "   ---"
        Me.lblClientName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientName.Location = New System.Drawing.Point(864, 60)
        Me.lblClientName.Name = "lblClientName"
        Me.lblClientName.Size = New System.Drawing.Size(48, 16)
        Me.lblClientName.TabIndex = 81
        Me.lblClientName.Text = "Name :"
        Me.btnPopUp_EnterOrder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPopUp_EnterOrder.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPopUp_EnterOrder.ForeColor = System.Drawing.Color.Red
        Me.btnPopUp_EnterOrder.Location = New System.Drawing.Point(984, 104)
        Me.btnPopUp_EnterOrder.Name = "btnPopUp_EnterOrder"
        Me.btnPopUp_EnterOrder.Size = New System.Drawing.Size(16, 16)
        Me.btnPopUp_EnterOrder.TabIndex = 83
        Me.btnPopUp_EnterOrder.Text = "+"
        '
        'frmMain
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1016, 701)
        Me.Controls.Add(Me.btnPopUp_EnterOrder)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblClientName)
        Me.Controls.Add(Me.btnAdd10DepthPrice)
        Me.Controls.Add(Me.btnFastTrade)
        Me.Controls.Add(Me.fgPriceTitle)
        Me.Controls.Add(Me.fgPrice)
        Me.Controls.Add(Me.btnMarginTable)
        Me.Controls.Add(Me.lblEnterOrder_NotAllowed)
        Me.Controls.Add(Me.btnEnterOrder_SearchAccount)
        Me.Controls.Add(Me.cboEnterOrder_AC)
        Me.Controls.Add(Me.lblEnterOrder_AC)
        Me.Controls.Add(Me.tabOrderType)
        Me.Controls.Add(Me.panelStatus_LocalFutures)
        Me.Controls.Add(Me.panelStatus_Order)
        Me.Controls.Add(Me.panelStatus_WebService)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblRecoveringOrder)
        Me.Controls.Add(Me.fgBidAndAskTitle)
        Me.Controls.Add(Me.chkEnterOrder_Markup)
        Me.Controls.Add(Me.lblEnterOrder_MarkupDetails)
        Me.Controls.Add(Me.lblBidAskCurrentContract)
        Me.Controls.Add(Me.btnQuoteRequest)
        Me.Controls.Add(Me.txtEnterOrder_Price)
        Me.Controls.Add(Me.txtEnterOrder_Quantity)
        Me.Controls.Add(Me.txtEnterOrder_ID)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.btnEnterOrder_Recover)
        Me.Controls.Add(Me.chkEnterOrder_AO)
        Me.Controls.Add(Me.btnEnterOrder_SearchID)
        Me.Controls.Add(Me.btnEnterOrder_Sell)
        Me.Controls.Add(Me.btnEnterOrder_Buy)
        Me.Controls.Add(Me.VScrollBarEnterOrder_Quantity)
        Me.Controls.Add(Me.VScrollBarEnterOrder_Price)
        Me.Controls.Add(Me.lblEnterOrder_Quantity)
        Me.Controls.Add(Me.lblEnterOrder_Price)
        Me.Controls.Add(Me.lblEnterOrder_ID)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.fgBidAndAsk)
        Me.Controls.Add(Me.btnDisplayContract)
        Me.Controls.Add(Me.btnSearchContract)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblEnterOrder_FFIndicator)
        Me.Controls.Add(Me.AxSSTabEnterOrder)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "Advanced Trading System (.Net version)"
        CType(Me.fgBidAndAsk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.timerRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        CType(Me.fgMarketData_Avg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgMarketData_PLEquity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgOpenInterest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgMarketData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOption.ResumeLayout(False)
        CType(Me.fgOpt_PriceGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgOpt_Price, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabForeignFutures.ResumeLayout(False)
        Me.gpBoxFF_UserDefine.ResumeLayout(False)
        Me.gpBoxFF_Default.ResumeLayout(False)
        CType(Me.fgFF_Price, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFFPositions.ResumeLayout(False)
        CType(Me.fgFFP_Equity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgFFP_Position, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSettings.ResumeLayout(False)
        Me.gpBoxSettings_AC.ResumeLayout(False)
        CType(Me.fgSettings_AC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpBoxSettings_EnterOrder.ResumeLayout(False)
        Me.tabHotKeys.ResumeLayout(False)
        CType(Me.fgFuncKey_OCO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgFuncKey_AutoOCO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpBoxFuncKey.ResumeLayout(False)
        Me.tabALSO.ResumeLayout(False)
        CType(Me.fgALSO_AL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgALSO_SO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpBoxALSO_AL.ResumeLayout(False)
        Me.gpBoxALSO_SO.ResumeLayout(False)
        Me.tabStopLimit.ResumeLayout(False)
        Me.gpBox_StopLimitServerClient.ResumeLayout(False)
        Me.GB_ServerStopLoss.ResumeLayout(False)
        CType(Me.fgStopLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelStopLimit_ServerBasic.ResumeLayout(False)
        Me.gpBoxStopLimit_ServerBasicCondition.ResumeLayout(False)
        Me.gpBoxStopLimit_ServerBasicOrder.ResumeLayout(False)
        Me.panelStopLimit_Advanced.ResumeLayout(False)
        Me.gpBoxStopLimit_AdvancedOrder.ResumeLayout(False)
        Me.gpBoxStopLimit_AdvancedCondition.ResumeLayout(False)
        Me.panelStopLimit_Server.ResumeLayout(False)
        Me.gpBoxStopLimit_ServerOrder.ResumeLayout(False)
        Me.gpBoxStopLimit_ServerCondition.ResumeLayout(False)
        Me.panelStopLimit_Basic.ResumeLayout(False)
        Me.gpBoxStopLimit_BasicOrder.ResumeLayout(False)
        Me.gpBoxStopLimit_BasicCondition.ResumeLayout(False)
        Me.tabChart.ResumeLayout(False)
        Me.gpBoxChart_Type.ResumeLayout(False)
        Me.gpBoxChart_Buttons.ResumeLayout(False)
        Me.gpBoxChart_Indicator.ResumeLayout(False)
        Me.gpBoxChart_MA.ResumeLayout(False)
        CType(Me.AxTChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMsg.ResumeLayout(False)
        Me.tabNews.ResumeLayout(False)
        CType(Me.AxWebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab20Depth.ResumeLayout(False)
        Me.panel20PriceDepth_PowerBarContainer.ResumeLayout(False)
        Me.gpBox20PriceDepth_Contract.ResumeLayout(False)
        CType(Me.fg20PriceDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSSTabOrder_NotDone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgOrder_NotDone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSSTabOrder_Done, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSSTabEnterOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgBidAndAskTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelStatus_WebService.ResumeLayout(False)
        Me.panelStatus_Order.ResumeLayout(False)
        Me.panelStatus_LocalFutures.ResumeLayout(False)
        CType(Me.timerOpt_ChangeComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOrderType.ResumeLayout(False)
        Me.tabOrderType_Local.ResumeLayout(False)
        CType(Me.fgOrder_Done, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOrderType_Foreign.ResumeLayout(False)
        CType(Me.fgOrder_NotDoneFF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgOrder_DoneFF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSSTabOrder_DoneFF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSSTabOrder_NotDoneFF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgPriceTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
