Partial Public Class frmFunctionKeys
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFunctionKeys))
        Me.tabBuySell = New System.Windows.Forms.TabControl
        Me.tabBuy = New System.Windows.Forms.TabPage
        Me.gpBoxBuy = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkBuy_FuncF2 = New System.Windows.Forms.CheckBox
        Me.VScrollBarBuy_StopEqualSell = New System.Windows.Forms.VScrollBar
        Me.txtBuy_StopEqualSellPrice = New System.Windows.Forms.TextBox
        Me.lblBuy_StopEqualSellMinus = New System.Windows.Forms.Label
        Me.VScrollBarBuy_StopEqualMarket = New System.Windows.Forms.VScrollBar
        Me.txtBuy_StopEqualMarketPrice = New System.Windows.Forms.TextBox
        Me.lblBuy_StopEqualMarketMinus = New System.Windows.Forms.Label
        Me.VScrollBarBuy_LimitEqualMarket = New System.Windows.Forms.VScrollBar
        Me.txtBuy_LimitEqualMarketPrice = New System.Windows.Forms.TextBox
        Me.lblBuy_LimitEqualMarketPlus = New System.Windows.Forms.Label
        Me.btnBuy_AutomaticOCO = New System.Windows.Forms.Button
        Me.lblBuy_AutomaticOCOThen = New System.Windows.Forms.Label
        Me.VScrollBarBuy_AutomaticOCOPrice = New System.Windows.Forms.VScrollBar
        Me.txtBuy_AutomaticOCOPrice = New System.Windows.Forms.TextBox
        Me.lblBuy_AutomaticOCOGE = New System.Windows.Forms.Label
        Me.cboBuy_AutomaticOCOPrice = New System.Windows.Forms.ComboBox
        Me.lblBuy_AutomaticOCOIf = New System.Windows.Forms.Label
        Me.lblBuy_AutomaticOCO = New System.Windows.Forms.Label
        Me.lblBuy_Line = New System.Windows.Forms.Label
        Me.lblBuy_StopEqualSell = New System.Windows.Forms.Label
        Me.lblBuy_StopEqualMarket = New System.Windows.Forms.Label
        Me.lblBuy_LimitEqualMarket = New System.Windows.Forms.Label
        Me.VScrollBarBuy_Markup = New System.Windows.Forms.VScrollBar
        Me.txtBuy_MarkUp = New System.Windows.Forms.TextBox
        Me.lblBuy_Plus = New System.Windows.Forms.Label
        Me.cboBuy_Price = New System.Windows.Forms.ComboBox
        Me.lblBuy_PriceEqual = New System.Windows.Forms.Label
        Me.lblBuy_PlaceOCO = New System.Windows.Forms.Label
        Me.chkBuy_FuncF1 = New System.Windows.Forms.CheckBox
        Me.lblBuy_MarketBuyOrder = New System.Windows.Forms.Label
        Me.tabSell = New System.Windows.Forms.TabPage
        Me.gpBoxSell = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.chkSell_FuncF6 = New System.Windows.Forms.CheckBox
        Me.VScrollBarSell_StopEqualSell = New System.Windows.Forms.VScrollBar
        Me.txtSell_StopEqualSellPrice = New System.Windows.Forms.TextBox
        Me.lblSell_StopEqualSellPlus = New System.Windows.Forms.Label
        Me.VScrollBarSell_StopEqualMarket = New System.Windows.Forms.VScrollBar
        Me.txtSell_StopEqualMarketPrice = New System.Windows.Forms.TextBox
        Me.lblSell_StopEqualMarketPlus = New System.Windows.Forms.Label
        Me.VScrollBarSell_LimitEqualMarket = New System.Windows.Forms.VScrollBar
        Me.txtSell_LimitEqualMarketPrice = New System.Windows.Forms.TextBox
        Me.lblSell_LimitEqualMarketMinus = New System.Windows.Forms.Label
        Me.btnSell_AutomaticOCO = New System.Windows.Forms.Button
        Me.lblSell_AutomaticOCOThen = New System.Windows.Forms.Label
        Me.VScrollBarSell_AutomaticOCOPrice = New System.Windows.Forms.VScrollBar
        Me.txtSell_AutomaticOCOPrice = New System.Windows.Forms.TextBox
        Me.lblSell_AutomaticOCOLE = New System.Windows.Forms.Label
        Me.cboSell_AutomaticOCOPrice = New System.Windows.Forms.ComboBox
        Me.lblSell_AutomaticOCOIf = New System.Windows.Forms.Label
        Me.lblSell_AutomaticOCO = New System.Windows.Forms.Label
        Me.lblSell_Line = New System.Windows.Forms.Label
        Me.lblSell_StopEqualSell = New System.Windows.Forms.Label
        Me.lblSell_StopEqualMarket = New System.Windows.Forms.Label
        Me.lblSell_LimitEqualMarket = New System.Windows.Forms.Label
        Me.VScrollBarSell_Markup = New System.Windows.Forms.VScrollBar
        Me.txtSell_MarkUp = New System.Windows.Forms.TextBox
        Me.lblSell_Minus = New System.Windows.Forms.Label
        Me.cboSell_Price = New System.Windows.Forms.ComboBox
        Me.lblSell_PriceEqual = New System.Windows.Forms.Label
        Me.lblSell_PlaceOCO = New System.Windows.Forms.Label
        Me.chkSell_FuncF5 = New System.Windows.Forms.CheckBox
        Me.lblSell_MarketSellOrder = New System.Windows.Forms.Label
        Me.gpBoxSetting = New System.Windows.Forms.GroupBox
        Me.btnSetting_AllKeys = New System.Windows.Forms.Button
        Me.VScrollBarSetting_Qty = New System.Windows.Forms.VScrollBar
        Me.lblSetting_Quantity = New System.Windows.Forms.Label
        Me.lblSetting_ID = New System.Windows.Forms.Label
        Me.lblSetting_AC = New System.Windows.Forms.Label
        Me.btnSetting_SearchAC = New System.Windows.Forms.Button
        Me.txtSetting_Quantity = New System.Windows.Forms.TextBox
        Me.cboSetting_AC = New System.Windows.Forms.ComboBox
        Me.txtSetting_ID = New System.Windows.Forms.TextBox
        Me.btnSetting_SearchID = New System.Windows.Forms.Button
        Me.tabBuySell.SuspendLayout()
        Me.tabBuy.SuspendLayout()
        Me.gpBoxBuy.SuspendLayout()
        Me.tabSell.SuspendLayout()
        Me.gpBoxSell.SuspendLayout()
        Me.gpBoxSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabBuySell
        '
        Me.tabBuySell.Controls.Add(Me.tabBuy)
        Me.tabBuySell.Controls.Add(Me.tabSell)
        Me.tabBuySell.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabBuySell.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabBuySell.ItemSize = New System.Drawing.Size(100, 18)
        Me.tabBuySell.Location = New System.Drawing.Point(0, 0)
        Me.tabBuySell.Name = "tabBuySell"
        Me.tabBuySell.SelectedIndex = 0
        Me.tabBuySell.Size = New System.Drawing.Size(648, 309)
        Me.tabBuySell.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabBuySell.TabIndex = 0
        '
        'tabBuy
        '
        Me.tabBuy.Controls.Add(Me.gpBoxBuy)
        Me.tabBuy.Location = New System.Drawing.Point(4, 22)
        Me.tabBuy.Name = "tabBuy"
        Me.tabBuy.Size = New System.Drawing.Size(640, 283)
        Me.tabBuy.TabIndex = 0
        Me.tabBuy.Text = "BUY"
        '
        'gpBoxBuy
        '
        Me.gpBoxBuy.Controls.Add(Me.Label10)
        Me.gpBoxBuy.Controls.Add(Me.Label11)
        Me.gpBoxBuy.Controls.Add(Me.Label12)
        Me.gpBoxBuy.Controls.Add(Me.Label13)
        Me.gpBoxBuy.Controls.Add(Me.Label14)
        Me.gpBoxBuy.Controls.Add(Me.Label15)
        Me.gpBoxBuy.Controls.Add(Me.Label9)
        Me.gpBoxBuy.Controls.Add(Me.Label8)
        Me.gpBoxBuy.Controls.Add(Me.Label7)
        Me.gpBoxBuy.Controls.Add(Me.Label6)
        Me.gpBoxBuy.Controls.Add(Me.Label5)
        Me.gpBoxBuy.Controls.Add(Me.Label4)
        Me.gpBoxBuy.Controls.Add(Me.chkBuy_FuncF2)
        Me.gpBoxBuy.Controls.Add(Me.VScrollBarBuy_StopEqualSell)
        Me.gpBoxBuy.Controls.Add(Me.txtBuy_StopEqualSellPrice)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_StopEqualSellMinus)
        Me.gpBoxBuy.Controls.Add(Me.VScrollBarBuy_StopEqualMarket)
        Me.gpBoxBuy.Controls.Add(Me.txtBuy_StopEqualMarketPrice)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_StopEqualMarketMinus)
        Me.gpBoxBuy.Controls.Add(Me.VScrollBarBuy_LimitEqualMarket)
        Me.gpBoxBuy.Controls.Add(Me.txtBuy_LimitEqualMarketPrice)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_LimitEqualMarketPlus)
        Me.gpBoxBuy.Controls.Add(Me.btnBuy_AutomaticOCO)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_AutomaticOCOThen)
        Me.gpBoxBuy.Controls.Add(Me.VScrollBarBuy_AutomaticOCOPrice)
        Me.gpBoxBuy.Controls.Add(Me.txtBuy_AutomaticOCOPrice)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_AutomaticOCOGE)
        Me.gpBoxBuy.Controls.Add(Me.cboBuy_AutomaticOCOPrice)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_AutomaticOCOIf)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_AutomaticOCO)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_Line)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_StopEqualSell)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_StopEqualMarket)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_LimitEqualMarket)
        Me.gpBoxBuy.Controls.Add(Me.VScrollBarBuy_Markup)
        Me.gpBoxBuy.Controls.Add(Me.txtBuy_MarkUp)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_Plus)
        Me.gpBoxBuy.Controls.Add(Me.cboBuy_Price)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_PriceEqual)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_PlaceOCO)
        Me.gpBoxBuy.Controls.Add(Me.chkBuy_FuncF1)
        Me.gpBoxBuy.Controls.Add(Me.lblBuy_MarketBuyOrder)
        Me.gpBoxBuy.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpBoxBuy.Location = New System.Drawing.Point(0, 0)
        Me.gpBoxBuy.Name = "gpBoxBuy"
        Me.gpBoxBuy.Size = New System.Drawing.Size(640, 283)
        Me.gpBoxBuy.TabIndex = 0
        Me.gpBoxBuy.TabStop = False
        Me.gpBoxBuy.Text = "Buy OCO Order"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Green
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(408, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(2, 83)
        Me.Label10.TabIndex = 43
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Green
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(408, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 2)
        Me.Label11.TabIndex = 42
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Green
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(392, 120)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 2)
        Me.Label12.TabIndex = 41
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Green
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(392, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(2, 146)
        Me.Label13.TabIndex = 40
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Green
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(376, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 2)
        Me.Label14.TabIndex = 39
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Green
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(376, 192)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 2)
        Me.Label15.TabIndex = 38
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Maroon
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(344, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(2, 32)
        Me.Label9.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Maroon
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(320, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 2)
        Me.Label8.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Maroon
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(290, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 2)
        Me.Label7.TabIndex = 35
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Maroon
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(288, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(2, 34)
        Me.Label6.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Maroon
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(272, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 2)
        Me.Label5.TabIndex = 33
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Maroon
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(272, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 2)
        Me.Label4.TabIndex = 32
        '
        'chkBuy_FuncF2
        '
        Me.chkBuy_FuncF2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBuy_FuncF2.Location = New System.Drawing.Point(472, 24)
        Me.chkBuy_FuncF2.Name = "chkBuy_FuncF2"
        Me.chkBuy_FuncF2.Size = New System.Drawing.Size(152, 24)
        Me.chkBuy_FuncF2.TabIndex = 31
        Me.chkBuy_FuncF2.Text = "Function Key - F2"
        '
        'VScrollBarBuy_StopEqualSell
        '
        Me.VScrollBarBuy_StopEqualSell.Location = New System.Drawing.Point(352, 176)
        Me.VScrollBarBuy_StopEqualSell.Name = "VScrollBarBuy_StopEqualSell"
        Me.VScrollBarBuy_StopEqualSell.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarBuy_StopEqualSell.TabIndex = 29
        '
        'txtBuy_StopEqualSellPrice
        '
        Me.txtBuy_StopEqualSellPrice.Location = New System.Drawing.Point(296, 176)
        Me.txtBuy_StopEqualSellPrice.Name = "txtBuy_StopEqualSellPrice"
        Me.txtBuy_StopEqualSellPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtBuy_StopEqualSellPrice.TabIndex = 28
        Me.txtBuy_StopEqualSellPrice.Text = "0"
        '
        'lblBuy_StopEqualSellMinus
        '
        Me.lblBuy_StopEqualSellMinus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_StopEqualSellMinus.Location = New System.Drawing.Point(280, 176)
        Me.lblBuy_StopEqualSellMinus.Name = "lblBuy_StopEqualSellMinus"
        Me.lblBuy_StopEqualSellMinus.Size = New System.Drawing.Size(16, 23)
        Me.lblBuy_StopEqualSellMinus.TabIndex = 27
        Me.lblBuy_StopEqualSellMinus.Text = "-"
        '
        'VScrollBarBuy_StopEqualMarket
        '
        Me.VScrollBarBuy_StopEqualMarket.Location = New System.Drawing.Point(352, 152)
        Me.VScrollBarBuy_StopEqualMarket.Name = "VScrollBarBuy_StopEqualMarket"
        Me.VScrollBarBuy_StopEqualMarket.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarBuy_StopEqualMarket.TabIndex = 26
        '
        'txtBuy_StopEqualMarketPrice
        '
        Me.txtBuy_StopEqualMarketPrice.Location = New System.Drawing.Point(296, 152)
        Me.txtBuy_StopEqualMarketPrice.Name = "txtBuy_StopEqualMarketPrice"
        Me.txtBuy_StopEqualMarketPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtBuy_StopEqualMarketPrice.TabIndex = 25
        Me.txtBuy_StopEqualMarketPrice.Text = "0"
        '
        'lblBuy_StopEqualMarketMinus
        '
        Me.lblBuy_StopEqualMarketMinus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_StopEqualMarketMinus.Location = New System.Drawing.Point(280, 152)
        Me.lblBuy_StopEqualMarketMinus.Name = "lblBuy_StopEqualMarketMinus"
        Me.lblBuy_StopEqualMarketMinus.Size = New System.Drawing.Size(16, 23)
        Me.lblBuy_StopEqualMarketMinus.TabIndex = 24
        Me.lblBuy_StopEqualMarketMinus.Text = "-"
        '
        'VScrollBarBuy_LimitEqualMarket
        '
        Me.VScrollBarBuy_LimitEqualMarket.Location = New System.Drawing.Point(352, 128)
        Me.VScrollBarBuy_LimitEqualMarket.Name = "VScrollBarBuy_LimitEqualMarket"
        Me.VScrollBarBuy_LimitEqualMarket.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarBuy_LimitEqualMarket.TabIndex = 23
        '
        'txtBuy_LimitEqualMarketPrice
        '
        Me.txtBuy_LimitEqualMarketPrice.Location = New System.Drawing.Point(296, 128)
        Me.txtBuy_LimitEqualMarketPrice.Name = "txtBuy_LimitEqualMarketPrice"
        Me.txtBuy_LimitEqualMarketPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtBuy_LimitEqualMarketPrice.TabIndex = 22
        Me.txtBuy_LimitEqualMarketPrice.Text = "0"
        '
        'lblBuy_LimitEqualMarketPlus
        '
        Me.lblBuy_LimitEqualMarketPlus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_LimitEqualMarketPlus.Location = New System.Drawing.Point(280, 128)
        Me.lblBuy_LimitEqualMarketPlus.Name = "lblBuy_LimitEqualMarketPlus"
        Me.lblBuy_LimitEqualMarketPlus.Size = New System.Drawing.Size(16, 23)
        Me.lblBuy_LimitEqualMarketPlus.TabIndex = 21
        Me.lblBuy_LimitEqualMarketPlus.Text = "+"
        '
        'btnBuy_AutomaticOCO
        '
        Me.btnBuy_AutomaticOCO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuy_AutomaticOCO.Location = New System.Drawing.Point(384, 240)
        Me.btnBuy_AutomaticOCO.Name = "btnBuy_AutomaticOCO"
        Me.btnBuy_AutomaticOCO.Size = New System.Drawing.Size(248, 24)
        Me.btnBuy_AutomaticOCO.TabIndex = 20
        Me.btnBuy_AutomaticOCO.Text = "Add Automatic BUY OCO"
        '
        'lblBuy_AutomaticOCOThen
        '
        Me.lblBuy_AutomaticOCOThen.Location = New System.Drawing.Point(224, 240)
        Me.lblBuy_AutomaticOCOThen.Name = "lblBuy_AutomaticOCOThen"
        Me.lblBuy_AutomaticOCOThen.Size = New System.Drawing.Size(160, 23)
        Me.lblBuy_AutomaticOCOThen.TabIndex = 19
        Me.lblBuy_AutomaticOCOThen.Text = "then do Action 1 and 2"
        '
        'VScrollBarBuy_AutomaticOCOPrice
        '
        Me.VScrollBarBuy_AutomaticOCOPrice.Location = New System.Drawing.Point(208, 240)
        Me.VScrollBarBuy_AutomaticOCOPrice.Name = "VScrollBarBuy_AutomaticOCOPrice"
        Me.VScrollBarBuy_AutomaticOCOPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarBuy_AutomaticOCOPrice.TabIndex = 18
        '
        'txtBuy_AutomaticOCOPrice
        '
        Me.txtBuy_AutomaticOCOPrice.Location = New System.Drawing.Point(152, 240)
        Me.txtBuy_AutomaticOCOPrice.Name = "txtBuy_AutomaticOCOPrice"
        Me.txtBuy_AutomaticOCOPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtBuy_AutomaticOCOPrice.TabIndex = 17
        Me.txtBuy_AutomaticOCOPrice.Text = "0"
        '
        'lblBuy_AutomaticOCOGE
        '
        Me.lblBuy_AutomaticOCOGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_AutomaticOCOGE.Location = New System.Drawing.Point(120, 240)
        Me.lblBuy_AutomaticOCOGE.Name = "lblBuy_AutomaticOCOGE"
        Me.lblBuy_AutomaticOCOGE.Size = New System.Drawing.Size(24, 23)
        Me.lblBuy_AutomaticOCOGE.TabIndex = 16
        Me.lblBuy_AutomaticOCOGE.Text = ">="
        '
        'cboBuy_AutomaticOCOPrice
        '
        Me.cboBuy_AutomaticOCOPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuy_AutomaticOCOPrice.Location = New System.Drawing.Point(48, 240)
        Me.cboBuy_AutomaticOCOPrice.Name = "cboBuy_AutomaticOCOPrice"
        Me.cboBuy_AutomaticOCOPrice.Size = New System.Drawing.Size(64, 23)
        Me.cboBuy_AutomaticOCOPrice.TabIndex = 15
        '
        'lblBuy_AutomaticOCOIf
        '
        Me.lblBuy_AutomaticOCOIf.Location = New System.Drawing.Point(24, 240)
        Me.lblBuy_AutomaticOCOIf.Name = "lblBuy_AutomaticOCOIf"
        Me.lblBuy_AutomaticOCOIf.Size = New System.Drawing.Size(24, 23)
        Me.lblBuy_AutomaticOCOIf.TabIndex = 14
        Me.lblBuy_AutomaticOCOIf.Text = "If"
        '
        'lblBuy_AutomaticOCO
        '
        Me.lblBuy_AutomaticOCO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_AutomaticOCO.Location = New System.Drawing.Point(16, 216)
        Me.lblBuy_AutomaticOCO.Name = "lblBuy_AutomaticOCO"
        Me.lblBuy_AutomaticOCO.Size = New System.Drawing.Size(240, 24)
        Me.lblBuy_AutomaticOCO.TabIndex = 13
        Me.lblBuy_AutomaticOCO.Text = "Automatic BUY OCO order"
        '
        'lblBuy_Line
        '
        Me.lblBuy_Line.BackColor = System.Drawing.Color.Black
        Me.lblBuy_Line.Location = New System.Drawing.Point(12, 208)
        Me.lblBuy_Line.Name = "lblBuy_Line"
        Me.lblBuy_Line.Size = New System.Drawing.Size(616, 1)
        Me.lblBuy_Line.TabIndex = 12
        '
        'lblBuy_StopEqualSell
        '
        Me.lblBuy_StopEqualSell.Location = New System.Drawing.Point(24, 176)
        Me.lblBuy_StopEqualSell.Name = "lblBuy_StopEqualSell"
        Me.lblBuy_StopEqualSell.Size = New System.Drawing.Size(256, 23)
        Me.lblBuy_StopEqualSell.TabIndex = 11
        Me.lblBuy_StopEqualSell.Text = "Stop Limit Price = SELL Stop Price"
        '
        'lblBuy_StopEqualMarket
        '
        Me.lblBuy_StopEqualMarket.Location = New System.Drawing.Point(24, 152)
        Me.lblBuy_StopEqualMarket.Name = "lblBuy_StopEqualMarket"
        Me.lblBuy_StopEqualMarket.Size = New System.Drawing.Size(256, 23)
        Me.lblBuy_StopEqualMarket.TabIndex = 10
        Me.lblBuy_StopEqualMarket.Text = "SELL Stop Price = above order Done price"
        '
        'lblBuy_LimitEqualMarket
        '
        Me.lblBuy_LimitEqualMarket.Location = New System.Drawing.Point(24, 128)
        Me.lblBuy_LimitEqualMarket.Name = "lblBuy_LimitEqualMarket"
        Me.lblBuy_LimitEqualMarket.Size = New System.Drawing.Size(256, 23)
        Me.lblBuy_LimitEqualMarket.TabIndex = 9
        Me.lblBuy_LimitEqualMarket.Text = "SELL Limit Price = above order Done price"
        '
        'VScrollBarBuy_Markup
        '
        Me.VScrollBarBuy_Markup.Location = New System.Drawing.Point(248, 64)
        Me.VScrollBarBuy_Markup.Name = "VScrollBarBuy_Markup"
        Me.VScrollBarBuy_Markup.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarBuy_Markup.TabIndex = 8
        '
        'txtBuy_MarkUp
        '
        Me.txtBuy_MarkUp.Location = New System.Drawing.Point(192, 64)
        Me.txtBuy_MarkUp.Name = "txtBuy_MarkUp"
        Me.txtBuy_MarkUp.Size = New System.Drawing.Size(56, 21)
        Me.txtBuy_MarkUp.TabIndex = 7
        Me.txtBuy_MarkUp.Text = "0"
        '
        'lblBuy_Plus
        '
        Me.lblBuy_Plus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_Plus.Location = New System.Drawing.Point(176, 64)
        Me.lblBuy_Plus.Name = "lblBuy_Plus"
        Me.lblBuy_Plus.Size = New System.Drawing.Size(16, 23)
        Me.lblBuy_Plus.TabIndex = 6
        Me.lblBuy_Plus.Text = "+"
        '
        'cboBuy_Price
        '
        Me.cboBuy_Price.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuy_Price.Location = New System.Drawing.Point(88, 64)
        Me.cboBuy_Price.Name = "cboBuy_Price"
        Me.cboBuy_Price.Size = New System.Drawing.Size(80, 23)
        Me.cboBuy_Price.TabIndex = 5
        '
        'lblBuy_PriceEqual
        '
        Me.lblBuy_PriceEqual.Location = New System.Drawing.Point(32, 64)
        Me.lblBuy_PriceEqual.Name = "lblBuy_PriceEqual"
        Me.lblBuy_PriceEqual.Size = New System.Drawing.Size(48, 23)
        Me.lblBuy_PriceEqual.TabIndex = 4
        Me.lblBuy_PriceEqual.Text = "Price = "
        '
        'lblBuy_PlaceOCO
        '
        Me.lblBuy_PlaceOCO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_PlaceOCO.Location = New System.Drawing.Point(8, 96)
        Me.lblBuy_PlaceOCO.Name = "lblBuy_PlaceOCO"
        Me.lblBuy_PlaceOCO.Size = New System.Drawing.Size(352, 24)
        Me.lblBuy_PlaceOCO.TabIndex = 3
        Me.lblBuy_PlaceOCO.Text = "2. If the above order done, then place a SELL OCO order"
        '
        'chkBuy_FuncF1
        '
        Me.chkBuy_FuncF1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBuy_FuncF1.Location = New System.Drawing.Point(184, 24)
        Me.chkBuy_FuncF1.Name = "chkBuy_FuncF1"
        Me.chkBuy_FuncF1.Size = New System.Drawing.Size(136, 24)
        Me.chkBuy_FuncF1.TabIndex = 2
        Me.chkBuy_FuncF1.Text = "Function Key - F1"
        '
        'lblBuy_MarketBuyOrder
        '
        Me.lblBuy_MarketBuyOrder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy_MarketBuyOrder.Location = New System.Drawing.Point(8, 40)
        Me.lblBuy_MarketBuyOrder.Name = "lblBuy_MarketBuyOrder"
        Me.lblBuy_MarketBuyOrder.Size = New System.Drawing.Size(160, 24)
        Me.lblBuy_MarketBuyOrder.TabIndex = 1
        Me.lblBuy_MarketBuyOrder.Text = "1. Market Buy Order"
        '
        'tabSell
        '
        Me.tabSell.Controls.Add(Me.gpBoxSell)
        Me.tabSell.Location = New System.Drawing.Point(4, 22)
        Me.tabSell.Name = "tabSell"
        Me.tabSell.Size = New System.Drawing.Size(640, 283)
        Me.tabSell.TabIndex = 1
        Me.tabSell.Text = "SELL"
        '
        'gpBoxSell
        '
        Me.gpBoxSell.Controls.Add(Me.Label1)
        Me.gpBoxSell.Controls.Add(Me.Label2)
        Me.gpBoxSell.Controls.Add(Me.Label3)
        Me.gpBoxSell.Controls.Add(Me.Label16)
        Me.gpBoxSell.Controls.Add(Me.Label17)
        Me.gpBoxSell.Controls.Add(Me.Label18)
        Me.gpBoxSell.Controls.Add(Me.Label19)
        Me.gpBoxSell.Controls.Add(Me.Label20)
        Me.gpBoxSell.Controls.Add(Me.Label21)
        Me.gpBoxSell.Controls.Add(Me.Label22)
        Me.gpBoxSell.Controls.Add(Me.Label23)
        Me.gpBoxSell.Controls.Add(Me.Label24)
        Me.gpBoxSell.Controls.Add(Me.chkSell_FuncF6)
        Me.gpBoxSell.Controls.Add(Me.VScrollBarSell_StopEqualSell)
        Me.gpBoxSell.Controls.Add(Me.txtSell_StopEqualSellPrice)
        Me.gpBoxSell.Controls.Add(Me.lblSell_StopEqualSellPlus)
        Me.gpBoxSell.Controls.Add(Me.VScrollBarSell_StopEqualMarket)
        Me.gpBoxSell.Controls.Add(Me.txtSell_StopEqualMarketPrice)
        Me.gpBoxSell.Controls.Add(Me.lblSell_StopEqualMarketPlus)
        Me.gpBoxSell.Controls.Add(Me.VScrollBarSell_LimitEqualMarket)
        Me.gpBoxSell.Controls.Add(Me.txtSell_LimitEqualMarketPrice)
        Me.gpBoxSell.Controls.Add(Me.lblSell_LimitEqualMarketMinus)
        Me.gpBoxSell.Controls.Add(Me.btnSell_AutomaticOCO)
        Me.gpBoxSell.Controls.Add(Me.lblSell_AutomaticOCOThen)
        Me.gpBoxSell.Controls.Add(Me.VScrollBarSell_AutomaticOCOPrice)
        Me.gpBoxSell.Controls.Add(Me.txtSell_AutomaticOCOPrice)
        Me.gpBoxSell.Controls.Add(Me.lblSell_AutomaticOCOLE)
        Me.gpBoxSell.Controls.Add(Me.cboSell_AutomaticOCOPrice)
        Me.gpBoxSell.Controls.Add(Me.lblSell_AutomaticOCOIf)
        Me.gpBoxSell.Controls.Add(Me.lblSell_AutomaticOCO)
        Me.gpBoxSell.Controls.Add(Me.lblSell_Line)
        Me.gpBoxSell.Controls.Add(Me.lblSell_StopEqualSell)
        Me.gpBoxSell.Controls.Add(Me.lblSell_StopEqualMarket)
        Me.gpBoxSell.Controls.Add(Me.lblSell_LimitEqualMarket)
        Me.gpBoxSell.Controls.Add(Me.VScrollBarSell_Markup)
        Me.gpBoxSell.Controls.Add(Me.txtSell_MarkUp)
        Me.gpBoxSell.Controls.Add(Me.lblSell_Minus)
        Me.gpBoxSell.Controls.Add(Me.cboSell_Price)
        Me.gpBoxSell.Controls.Add(Me.lblSell_PriceEqual)
        Me.gpBoxSell.Controls.Add(Me.lblSell_PlaceOCO)
        Me.gpBoxSell.Controls.Add(Me.chkSell_FuncF5)
        Me.gpBoxSell.Controls.Add(Me.lblSell_MarketSellOrder)
        Me.gpBoxSell.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpBoxSell.Location = New System.Drawing.Point(0, 0)
        Me.gpBoxSell.Name = "gpBoxSell"
        Me.gpBoxSell.Size = New System.Drawing.Size(640, 283)
        Me.gpBoxSell.TabIndex = 2
        Me.gpBoxSell.TabStop = False
        Me.gpBoxSell.Text = "Sell OCO Order"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Green
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(408, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2, 83)
        Me.Label1.TabIndex = 43
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Green
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(408, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 2)
        Me.Label2.TabIndex = 42
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Green
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(392, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 2)
        Me.Label3.TabIndex = 41
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Green
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(392, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(2, 146)
        Me.Label16.TabIndex = 40
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Green
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(376, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 2)
        Me.Label17.TabIndex = 39
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Green
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(376, 192)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 2)
        Me.Label18.TabIndex = 38
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Maroon
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(344, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(2, 32)
        Me.Label19.TabIndex = 37
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Maroon
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(320, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 2)
        Me.Label20.TabIndex = 36
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Maroon
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(290, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 2)
        Me.Label21.TabIndex = 35
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Maroon
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(288, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(2, 34)
        Me.Label22.TabIndex = 34
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Maroon
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(272, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(16, 2)
        Me.Label23.TabIndex = 33
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Maroon
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(272, 80)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(16, 2)
        Me.Label24.TabIndex = 32
        '
        'chkSell_FuncF6
        '
        Me.chkSell_FuncF6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSell_FuncF6.Location = New System.Drawing.Point(472, 24)
        Me.chkSell_FuncF6.Name = "chkSell_FuncF6"
        Me.chkSell_FuncF6.Size = New System.Drawing.Size(152, 24)
        Me.chkSell_FuncF6.TabIndex = 31
        Me.chkSell_FuncF6.Text = "Function Key - F6"
        '
        'VScrollBarSell_StopEqualSell
        '
        Me.VScrollBarSell_StopEqualSell.Location = New System.Drawing.Point(352, 176)
        Me.VScrollBarSell_StopEqualSell.Name = "VScrollBarSell_StopEqualSell"
        Me.VScrollBarSell_StopEqualSell.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarSell_StopEqualSell.TabIndex = 29
        '
        'txtSell_StopEqualSellPrice
        '
        Me.txtSell_StopEqualSellPrice.Location = New System.Drawing.Point(296, 176)
        Me.txtSell_StopEqualSellPrice.Name = "txtSell_StopEqualSellPrice"
        Me.txtSell_StopEqualSellPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtSell_StopEqualSellPrice.TabIndex = 28
        Me.txtSell_StopEqualSellPrice.Text = "0"
        '
        'lblSell_StopEqualSellPlus
        '
        Me.lblSell_StopEqualSellPlus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_StopEqualSellPlus.Location = New System.Drawing.Point(280, 176)
        Me.lblSell_StopEqualSellPlus.Name = "lblSell_StopEqualSellPlus"
        Me.lblSell_StopEqualSellPlus.Size = New System.Drawing.Size(16, 23)
        Me.lblSell_StopEqualSellPlus.TabIndex = 27
        Me.lblSell_StopEqualSellPlus.Text = "+"
        '
        'VScrollBarSell_StopEqualMarket
        '
        Me.VScrollBarSell_StopEqualMarket.Location = New System.Drawing.Point(352, 152)
        Me.VScrollBarSell_StopEqualMarket.Name = "VScrollBarSell_StopEqualMarket"
        Me.VScrollBarSell_StopEqualMarket.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarSell_StopEqualMarket.TabIndex = 26
        '
        'txtSell_StopEqualMarketPrice
        '
        Me.txtSell_StopEqualMarketPrice.Location = New System.Drawing.Point(296, 152)
        Me.txtSell_StopEqualMarketPrice.Name = "txtSell_StopEqualMarketPrice"
        Me.txtSell_StopEqualMarketPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtSell_StopEqualMarketPrice.TabIndex = 25
        Me.txtSell_StopEqualMarketPrice.Text = "0"
        '
        'lblSell_StopEqualMarketPlus
        '
        Me.lblSell_StopEqualMarketPlus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_StopEqualMarketPlus.Location = New System.Drawing.Point(280, 152)
        Me.lblSell_StopEqualMarketPlus.Name = "lblSell_StopEqualMarketPlus"
        Me.lblSell_StopEqualMarketPlus.Size = New System.Drawing.Size(16, 23)
        Me.lblSell_StopEqualMarketPlus.TabIndex = 24
        Me.lblSell_StopEqualMarketPlus.Text = "+"
        '
        'VScrollBarSell_LimitEqualMarket
        '
        Me.VScrollBarSell_LimitEqualMarket.Location = New System.Drawing.Point(352, 128)
        Me.VScrollBarSell_LimitEqualMarket.Name = "VScrollBarSell_LimitEqualMarket"
        Me.VScrollBarSell_LimitEqualMarket.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarSell_LimitEqualMarket.TabIndex = 23
        '
        'txtSell_LimitEqualMarketPrice
        '
        Me.txtSell_LimitEqualMarketPrice.Location = New System.Drawing.Point(296, 128)
        Me.txtSell_LimitEqualMarketPrice.Name = "txtSell_LimitEqualMarketPrice"
        Me.txtSell_LimitEqualMarketPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtSell_LimitEqualMarketPrice.TabIndex = 22
        Me.txtSell_LimitEqualMarketPrice.Text = "0"
        '
        'lblSell_LimitEqualMarketMinus
        '
        Me.lblSell_LimitEqualMarketMinus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_LimitEqualMarketMinus.Location = New System.Drawing.Point(280, 128)
        Me.lblSell_LimitEqualMarketMinus.Name = "lblSell_LimitEqualMarketMinus"
        Me.lblSell_LimitEqualMarketMinus.Size = New System.Drawing.Size(16, 23)
        Me.lblSell_LimitEqualMarketMinus.TabIndex = 21
        Me.lblSell_LimitEqualMarketMinus.Text = "-"
        '
        'btnSell_AutomaticOCO
        '
        Me.btnSell_AutomaticOCO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSell_AutomaticOCO.Location = New System.Drawing.Point(384, 240)
        Me.btnSell_AutomaticOCO.Name = "btnSell_AutomaticOCO"
        Me.btnSell_AutomaticOCO.Size = New System.Drawing.Size(248, 24)
        Me.btnSell_AutomaticOCO.TabIndex = 20
        Me.btnSell_AutomaticOCO.Text = "Add Automatic Sell OCO"
        '
        'lblSell_AutomaticOCOThen
        '
        Me.lblSell_AutomaticOCOThen.Location = New System.Drawing.Point(224, 240)
        Me.lblSell_AutomaticOCOThen.Name = "lblSell_AutomaticOCOThen"
        Me.lblSell_AutomaticOCOThen.Size = New System.Drawing.Size(160, 23)
        Me.lblSell_AutomaticOCOThen.TabIndex = 19
        Me.lblSell_AutomaticOCOThen.Text = "then do Action 1 and 2"
        '
        'VScrollBarSell_AutomaticOCOPrice
        '
        Me.VScrollBarSell_AutomaticOCOPrice.Location = New System.Drawing.Point(208, 240)
        Me.VScrollBarSell_AutomaticOCOPrice.Name = "VScrollBarSell_AutomaticOCOPrice"
        Me.VScrollBarSell_AutomaticOCOPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarSell_AutomaticOCOPrice.TabIndex = 18
        '
        'txtSell_AutomaticOCOPrice
        '
        Me.txtSell_AutomaticOCOPrice.Location = New System.Drawing.Point(152, 240)
        Me.txtSell_AutomaticOCOPrice.Name = "txtSell_AutomaticOCOPrice"
        Me.txtSell_AutomaticOCOPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtSell_AutomaticOCOPrice.TabIndex = 17
        Me.txtSell_AutomaticOCOPrice.Text = "0"
        '
        'lblSell_AutomaticOCOLE
        '
        Me.lblSell_AutomaticOCOLE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_AutomaticOCOLE.Location = New System.Drawing.Point(120, 240)
        Me.lblSell_AutomaticOCOLE.Name = "lblSell_AutomaticOCOLE"
        Me.lblSell_AutomaticOCOLE.Size = New System.Drawing.Size(24, 23)
        Me.lblSell_AutomaticOCOLE.TabIndex = 16
        Me.lblSell_AutomaticOCOLE.Text = "<="
        '
        'cboSell_AutomaticOCOPrice
        '
        Me.cboSell_AutomaticOCOPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSell_AutomaticOCOPrice.Location = New System.Drawing.Point(48, 240)
        Me.cboSell_AutomaticOCOPrice.Name = "cboSell_AutomaticOCOPrice"
        Me.cboSell_AutomaticOCOPrice.Size = New System.Drawing.Size(64, 23)
        Me.cboSell_AutomaticOCOPrice.TabIndex = 15
        '
        'lblSell_AutomaticOCOIf
        '
        Me.lblSell_AutomaticOCOIf.Location = New System.Drawing.Point(24, 240)
        Me.lblSell_AutomaticOCOIf.Name = "lblSell_AutomaticOCOIf"
        Me.lblSell_AutomaticOCOIf.Size = New System.Drawing.Size(24, 23)
        Me.lblSell_AutomaticOCOIf.TabIndex = 14
        Me.lblSell_AutomaticOCOIf.Text = "If"
        '
        'lblSell_AutomaticOCO
        '
        Me.lblSell_AutomaticOCO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_AutomaticOCO.Location = New System.Drawing.Point(16, 216)
        Me.lblSell_AutomaticOCO.Name = "lblSell_AutomaticOCO"
        Me.lblSell_AutomaticOCO.Size = New System.Drawing.Size(240, 24)
        Me.lblSell_AutomaticOCO.TabIndex = 13
        Me.lblSell_AutomaticOCO.Text = "Automatic Sell OCO order"
        '
        'lblSell_Line
        '
        Me.lblSell_Line.BackColor = System.Drawing.Color.Black
        Me.lblSell_Line.Location = New System.Drawing.Point(12, 208)
        Me.lblSell_Line.Name = "lblSell_Line"
        Me.lblSell_Line.Size = New System.Drawing.Size(616, 1)
        Me.lblSell_Line.TabIndex = 12
        '
        'lblSell_StopEqualSell
        '
        Me.lblSell_StopEqualSell.Location = New System.Drawing.Point(24, 176)
        Me.lblSell_StopEqualSell.Name = "lblSell_StopEqualSell"
        Me.lblSell_StopEqualSell.Size = New System.Drawing.Size(256, 23)
        Me.lblSell_StopEqualSell.TabIndex = 11
        Me.lblSell_StopEqualSell.Text = "Stop Limit Price = BUY Stop Price"
        '
        'lblSell_StopEqualMarket
        '
        Me.lblSell_StopEqualMarket.Location = New System.Drawing.Point(24, 152)
        Me.lblSell_StopEqualMarket.Name = "lblSell_StopEqualMarket"
        Me.lblSell_StopEqualMarket.Size = New System.Drawing.Size(256, 23)
        Me.lblSell_StopEqualMarket.TabIndex = 10
        Me.lblSell_StopEqualMarket.Text = "BUY Stop Price = above order Done price"
        '
        'lblSell_LimitEqualMarket
        '
        Me.lblSell_LimitEqualMarket.Location = New System.Drawing.Point(24, 128)
        Me.lblSell_LimitEqualMarket.Name = "lblSell_LimitEqualMarket"
        Me.lblSell_LimitEqualMarket.Size = New System.Drawing.Size(256, 23)
        Me.lblSell_LimitEqualMarket.TabIndex = 9
        Me.lblSell_LimitEqualMarket.Text = "BUY Limit Price = above order Done price"
        '
        'VScrollBarSell_Markup
        '
        Me.VScrollBarSell_Markup.Location = New System.Drawing.Point(248, 64)
        Me.VScrollBarSell_Markup.Name = "VScrollBarSell_Markup"
        Me.VScrollBarSell_Markup.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarSell_Markup.TabIndex = 8
        '
        'txtSell_MarkUp
        '
        Me.txtSell_MarkUp.Location = New System.Drawing.Point(192, 64)
        Me.txtSell_MarkUp.Name = "txtSell_MarkUp"
        Me.txtSell_MarkUp.Size = New System.Drawing.Size(56, 21)
        Me.txtSell_MarkUp.TabIndex = 7
        Me.txtSell_MarkUp.Text = "0"
        '
        'lblSell_Minus
        '
        Me.lblSell_Minus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_Minus.Location = New System.Drawing.Point(176, 64)
        Me.lblSell_Minus.Name = "lblSell_Minus"
        Me.lblSell_Minus.Size = New System.Drawing.Size(16, 23)
        Me.lblSell_Minus.TabIndex = 6
        Me.lblSell_Minus.Text = "-"
        '
        'cboSell_Price
        '
        Me.cboSell_Price.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSell_Price.Location = New System.Drawing.Point(88, 64)
        Me.cboSell_Price.Name = "cboSell_Price"
        Me.cboSell_Price.Size = New System.Drawing.Size(80, 23)
        Me.cboSell_Price.TabIndex = 5
        '
        'lblSell_PriceEqual
        '
        Me.lblSell_PriceEqual.Location = New System.Drawing.Point(32, 64)
        Me.lblSell_PriceEqual.Name = "lblSell_PriceEqual"
        Me.lblSell_PriceEqual.Size = New System.Drawing.Size(48, 23)
        Me.lblSell_PriceEqual.TabIndex = 4
        Me.lblSell_PriceEqual.Text = "Price = "
        '
        'lblSell_PlaceOCO
        '
        Me.lblSell_PlaceOCO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_PlaceOCO.Location = New System.Drawing.Point(8, 96)
        Me.lblSell_PlaceOCO.Name = "lblSell_PlaceOCO"
        Me.lblSell_PlaceOCO.Size = New System.Drawing.Size(352, 24)
        Me.lblSell_PlaceOCO.TabIndex = 3
        Me.lblSell_PlaceOCO.Text = "2. If the above order done, then place a BUY OCO order"
        '
        'chkSell_FuncF5
        '
        Me.chkSell_FuncF5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSell_FuncF5.Location = New System.Drawing.Point(184, 24)
        Me.chkSell_FuncF5.Name = "chkSell_FuncF5"
        Me.chkSell_FuncF5.Size = New System.Drawing.Size(136, 24)
        Me.chkSell_FuncF5.TabIndex = 2
        Me.chkSell_FuncF5.Text = "Function Key - F5"
        '
        'lblSell_MarketSellOrder
        '
        Me.lblSell_MarketSellOrder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell_MarketSellOrder.Location = New System.Drawing.Point(8, 40)
        Me.lblSell_MarketSellOrder.Name = "lblSell_MarketSellOrder"
        Me.lblSell_MarketSellOrder.Size = New System.Drawing.Size(160, 24)
        Me.lblSell_MarketSellOrder.TabIndex = 1
        Me.lblSell_MarketSellOrder.Text = "1. Market Sell Order"
        '
        'gpBoxSetting
        '
        Me.gpBoxSetting.Controls.Add(Me.btnSetting_AllKeys)
        Me.gpBoxSetting.Controls.Add(Me.VScrollBarSetting_Qty)
        Me.gpBoxSetting.Controls.Add(Me.lblSetting_Quantity)
        Me.gpBoxSetting.Controls.Add(Me.lblSetting_ID)
        Me.gpBoxSetting.Controls.Add(Me.lblSetting_AC)
        Me.gpBoxSetting.Controls.Add(Me.btnSetting_SearchAC)
        Me.gpBoxSetting.Controls.Add(Me.txtSetting_Quantity)
        Me.gpBoxSetting.Controls.Add(Me.cboSetting_AC)
        Me.gpBoxSetting.Controls.Add(Me.txtSetting_ID)
        Me.gpBoxSetting.Controls.Add(Me.btnSetting_SearchID)
        Me.gpBoxSetting.Location = New System.Drawing.Point(432, 72)
        Me.gpBoxSetting.Name = "gpBoxSetting"
        Me.gpBoxSetting.Size = New System.Drawing.Size(200, 152)
        Me.gpBoxSetting.TabIndex = 31
        Me.gpBoxSetting.TabStop = False
        Me.gpBoxSetting.Text = "Common Settings"
        '
        'btnSetting_AllKeys
        '
        Me.btnSetting_AllKeys.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetting_AllKeys.Location = New System.Drawing.Point(16, 120)
        Me.btnSetting_AllKeys.Name = "btnSetting_AllKeys"
        Me.btnSetting_AllKeys.Size = New System.Drawing.Size(176, 23)
        Me.btnSetting_AllKeys.TabIndex = 0
        Me.btnSetting_AllKeys.Text = "Set All Keys"
        '
        'VScrollBarSetting_Qty
        '
        Me.VScrollBarSetting_Qty.Location = New System.Drawing.Point(168, 56)
        Me.VScrollBarSetting_Qty.Name = "VScrollBarSetting_Qty"
        Me.VScrollBarSetting_Qty.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarSetting_Qty.TabIndex = 52
        '
        'lblSetting_Quantity
        '
        Me.lblSetting_Quantity.Location = New System.Drawing.Point(8, 56)
        Me.lblSetting_Quantity.Name = "lblSetting_Quantity"
        Me.lblSetting_Quantity.Size = New System.Drawing.Size(80, 18)
        Me.lblSetting_Quantity.TabIndex = 45
        Me.lblSetting_Quantity.Text = "Default Qty"
        '
        'lblSetting_ID
        '
        Me.lblSetting_ID.Location = New System.Drawing.Point(8, 24)
        Me.lblSetting_ID.Name = "lblSetting_ID"
        Me.lblSetting_ID.Size = New System.Drawing.Size(72, 24)
        Me.lblSetting_ID.TabIndex = 44
        Me.lblSetting_ID.Text = "Contract"
        '
        'lblSetting_AC
        '
        Me.lblSetting_AC.Location = New System.Drawing.Point(8, 88)
        Me.lblSetting_AC.Name = "lblSetting_AC"
        Me.lblSetting_AC.Size = New System.Drawing.Size(64, 16)
        Me.lblSetting_AC.TabIndex = 49
        Me.lblSetting_AC.Text = "Account"
        '
        'btnSetting_SearchAC
        '
        Me.btnSetting_SearchAC.Location = New System.Drawing.Point(168, 88)
        Me.btnSetting_SearchAC.Name = "btnSetting_SearchAC"
        Me.btnSetting_SearchAC.Size = New System.Drawing.Size(22, 22)
        Me.btnSetting_SearchAC.TabIndex = 51
        Me.btnSetting_SearchAC.Text = "S"
        '
        'txtSetting_Quantity
        '
        Me.txtSetting_Quantity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetting_Quantity.Location = New System.Drawing.Point(88, 56)
        Me.txtSetting_Quantity.Name = "txtSetting_Quantity"
        Me.txtSetting_Quantity.Size = New System.Drawing.Size(80, 22)
        Me.txtSetting_Quantity.TabIndex = 47
        Me.txtSetting_Quantity.Text = ""
        '
        'cboSetting_AC
        '
        Me.cboSetting_AC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSetting_AC.Location = New System.Drawing.Point(88, 88)
        Me.cboSetting_AC.Name = "cboSetting_AC"
        Me.cboSetting_AC.Size = New System.Drawing.Size(80, 24)
        Me.cboSetting_AC.TabIndex = 50
        '
        'txtSetting_ID
        '
        Me.txtSetting_ID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetting_ID.Location = New System.Drawing.Point(88, 24)
        Me.txtSetting_ID.Name = "txtSetting_ID"
        Me.txtSetting_ID.Size = New System.Drawing.Size(80, 22)
        Me.txtSetting_ID.TabIndex = 46
        Me.txtSetting_ID.Text = ""
        '
        'btnSetting_SearchID
        '
        Me.btnSetting_SearchID.Location = New System.Drawing.Point(168, 24)
        Me.btnSetting_SearchID.Name = "btnSetting_SearchID"
        Me.btnSetting_SearchID.Size = New System.Drawing.Size(22, 22)
        Me.btnSetting_SearchID.TabIndex = 48
        Me.btnSetting_SearchID.Text = "S"
        '
        'frmFunctionKeys
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 309)
        Me.Controls.Add(Me.gpBoxSetting)
        Me.Controls.Add(Me.tabBuySell)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFunctionKeys"
        Me.Text = "Special Function Key"
        Me.tabBuySell.ResumeLayout(False)
        Me.tabBuy.ResumeLayout(False)
        Me.gpBoxBuy.ResumeLayout(False)
        Me.tabSell.ResumeLayout(False)
        Me.gpBoxSell.ResumeLayout(False)
        Me.gpBoxSetting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
