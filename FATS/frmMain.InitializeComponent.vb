Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.lblID = New System.Windows.Forms.Label
        Me.btnDisplayContract = New System.Windows.Forms.Button
        Me.fgBidAndAsk = New AxVSFlex7N.AxVSFlexGrid
        Me.timerRefresh = New System.Timers.Timer
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabData = New System.Windows.Forms.TabPage
        Me.btnMarketData_ShowDefault2 = New System.Windows.Forms.Button
        Me.lblPowerBarsDividerLine = New System.Windows.Forms.Label
        Me.btnMarketData_AvgDisplay = New System.Windows.Forms.Button
        Me.btnMarketData_ShowUser = New System.Windows.Forms.Button
        Me.btnMarketData_SetUser = New System.Windows.Forms.Button
        Me.cboMarketData_Pages = New System.Windows.Forms.ComboBox
        Me.btnMarketData_ShowDefault = New System.Windows.Forms.Button
        Me.lblMarketData_Default = New System.Windows.Forms.Label
        Me.chkMarketData_AvgDayTrade = New System.Windows.Forms.CheckBox
        Me.cboMarketData_AvgDelta = New System.Windows.Forms.ComboBox
        Me.cboMarketData_AvgAC = New System.Windows.Forms.ComboBox
        Me.lblMarkatData_AvgAC = New System.Windows.Forms.Label
        Me.lblMarketData_AveragePrice = New System.Windows.Forms.Label
        Me.fgMarketData_Avg = New AxVSFlex7N.AxVSFlexGrid
        Me.btnMarketData_PLShow = New System.Windows.Forms.Button
        Me.lblMarketData_IndEquity = New System.Windows.Forms.Label
        Me.fgMarketData_PLEquity = New AxVSFlex7N.AxVSFlexGrid
        Me.fgOpenInterest = New AxVSFlex7N.AxVSFlexGrid
        Me.lblMarketData = New System.Windows.Forms.Label
        Me.fgMarketData = New AxVSFlex7N.AxVSFlexGrid
        Me.btnMarketData_AvgSearchAC = New System.Windows.Forms.Button
        Me.panelPowerBarB3 = New System.Windows.Forms.Panel
        Me.panelPowerBarB2 = New System.Windows.Forms.Panel
        Me.panelPowerBarB1 = New System.Windows.Forms.Panel
        Me.panelPowerBarA5 = New System.Windows.Forms.Panel
        Me.panelPowerBarA4 = New System.Windows.Forms.Panel
        Me.panelPowerBarA3 = New System.Windows.Forms.Panel
        Me.panelPowerBarA2 = New System.Windows.Forms.Panel
        Me.panelPowerBarA1 = New System.Windows.Forms.Panel
        Me.panelPowerBarB5 = New System.Windows.Forms.Panel
        Me.panelPowerBarB4 = New System.Windows.Forms.Panel
        Me.panelPowerBarBox = New System.Windows.Forms.Panel
        Me.LabUpdateTimeTitle = New System.Windows.Forms.Label
        Me.LabUpdateTime = New System.Windows.Forms.Label
        Me.tabOption = New System.Windows.Forms.TabPage
        Me.btnOpt_Clear = New System.Windows.Forms.Button
        Me.lblOpt_Year = New System.Windows.Forms.Label
        Me.lblOpt_CurrentContract = New System.Windows.Forms.Label
        Me.fgOpt_PriceGrid = New AxVSFlex7N.AxVSFlexGrid
        Me.fgOpt_Price = New AxVSFlex7N.AxVSFlexGrid
        Me.btnOpt_Calculate = New System.Windows.Forms.Button
        Me.cboOpt_Page = New System.Windows.Forms.ComboBox
        Me.btnOpt_Show = New System.Windows.Forms.Button
        Me.cboOpt_MonthYear = New System.Windows.Forms.ComboBox
        Me.lblOpt_Month = New System.Windows.Forms.Label
        Me.cboOpt_Cont = New System.Windows.Forms.ComboBox
        Me.lblOpt_Contract = New System.Windows.Forms.Label
        Me.lblOption = New System.Windows.Forms.Label
        Me.tabForeignFutures = New System.Windows.Forms.TabPage
        Me.ButStopFFPrice = New System.Windows.Forms.Button
        Me.butRecFFPrice = New System.Windows.Forms.Button
        Me.btn_FFChartShow = New System.Windows.Forms.Button
        Me.lblFF_notTradable = New System.Windows.Forms.Label
        Me.btnFF_OSE = New System.Windows.Forms.Button
        Me.btnFF_TOCOM = New System.Windows.Forms.Button
        Me.btnFF_LIFFE = New System.Windows.Forms.Button
        Me.btnFF_IPE = New System.Windows.Forms.Button
        Me.btnFF_CBOT = New System.Windows.Forms.Button
        Me.btnFF_CME = New System.Windows.Forms.Button
        Me.btnFF_SIMEX = New System.Windows.Forms.Button
        Me.gpBoxFF_UserDefine = New System.Windows.Forms.GroupBox
        Me.btnFF_SetUser = New System.Windows.Forms.Button
        Me.btnFF_ShowUser = New System.Windows.Forms.Button
        Me.cboFF_Pages = New System.Windows.Forms.ComboBox
        Me.gpBoxFF_Default = New System.Windows.Forms.GroupBox
        Me.cboFF_DefaultMarket = New System.Windows.Forms.ComboBox
        Me.btnFF_ShowDefault = New System.Windows.Forms.Button
        Me.lblFF_Default = New System.Windows.Forms.Label
        Me.lblForeignFutures = New System.Windows.Forms.Label
        Me.fgFF_Price = New AxVSFlex7N.AxVSFlexGrid
        Me.tabFFPositions = New System.Windows.Forms.TabPage
        Me.lblFFP_Line2 = New System.Windows.Forms.Label
        Me.lblFFP_Line1 = New System.Windows.Forms.Label
        Me.lblFFP_FFAC = New System.Windows.Forms.Label
        Me.lblFFP_notTradable = New System.Windows.Forms.Label
        Me.fgFFP_Equity = New AxVSFlex7N.AxVSFlexGrid
        Me.btnFFP_EquityShow = New System.Windows.Forms.Button
        Me.lblFFP_AvgAC = New System.Windows.Forms.Label
        Me.fgFFP_Position = New AxVSFlex7N.AxVSFlexGrid
        Me.btnFFP_AvgSearchAC = New System.Windows.Forms.Button
        Me.lblFFP_Equity = New System.Windows.Forms.Label
        Me.cboFFP_OptionFutures = New System.Windows.Forms.ComboBox
        Me.chkFFP_AvgDayTrade = New System.Windows.Forms.CheckBox
        Me.btnFFP_AvgDisplay = New System.Windows.Forms.Button
        Me.cboFFP_AvgAC = New System.Windows.Forms.ComboBox
        Me.lblForeignFuturesPositions = New System.Windows.Forms.Label
        Me.lblFFP_FFIndicator = New System.Windows.Forms.Label
        Me.tabSettings = New System.Windows.Forms.TabPage
        Me.btnSettings_MonthCode = New System.Windows.Forms.Button
        Me.gpBoxSettings_AC = New System.Windows.Forms.GroupBox
        Me.btnSettings_SetAccount = New System.Windows.Forms.Button
        Me.btnSettings_SearchAccount = New System.Windows.Forms.Button
        Me.fgSettings_AC = New AxVSFlex7N.AxVSFlexGrid
        Me.gpBoxSettings_EnterOrder = New System.Windows.Forms.GroupBox
        Me.chkSettings_Update5BidAskClickDone = New System.Windows.Forms.CheckBox
        Me.Lab_Percent = New System.Windows.Forms.Label
        Me.txtSettings_PromptPrice_Stock = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkSettings_Prompt_Stock = New System.Windows.Forms.CheckBox
        Me.chkSettings_AdjustMHI = New System.Windows.Forms.CheckBox
        Me.chkSettings_RealTimePositions = New System.Windows.Forms.CheckBox
        Me.chkSettings_Update5BidAskClickOutstand = New System.Windows.Forms.CheckBox
        Me.chkSettings_RecordTicks = New System.Windows.Forms.CheckBox
        Me.chkSettings_EnableRealTimeChart = New System.Windows.Forms.CheckBox
        Me.chkSettings_EnableMouseWheel = New System.Windows.Forms.CheckBox
        Me.chkSettings_ShowRatioBar = New System.Windows.Forms.CheckBox
        Me.chkSettings_MarkUp = New System.Windows.Forms.CheckBox
        Me.txtSettings_PromptPrice = New System.Windows.Forms.TextBox
        Me.lblSettings_PromptGT = New System.Windows.Forms.Label
        Me.txtSettings_Markup = New System.Windows.Forms.TextBox
        Me.txtSettings_DefaultQuantityMaximum = New System.Windows.Forms.TextBox
        Me.txtSettings_DefaultQuantity = New System.Windows.Forms.TextBox
        Me.btnSettings_Set = New System.Windows.Forms.Button
        Me.chkSettings_SkipConfirmation = New System.Windows.Forms.CheckBox
        Me.chkSettings_SkipDuplicate = New System.Windows.Forms.CheckBox
        Me.chkSettings_Prompt = New System.Windows.Forms.CheckBox
        Me.chkSettings_Sound = New System.Windows.Forms.CheckBox
        Me.chkSettings_Popup = New System.Windows.Forms.CheckBox
        Me.lblSettings_DefaultQuantityMaximum = New System.Windows.Forms.Label
        Me.lblSettings_DefaultQuantity = New System.Windows.Forms.Label
        Me.tabHotKeys = New System.Windows.Forms.TabPage
        Me.btnFuncKey_RemoveOCO = New System.Windows.Forms.Button
        Me.btnFuncKey_RemoveAutoOCO = New System.Windows.Forms.Button
        Me.fgFuncKey_OCO = New AxVSFlex7N.AxVSFlexGrid
        Me.lblFuncKey_OCO = New System.Windows.Forms.Label
        Me.lblFuncKey_AutoOCO = New System.Windows.Forms.Label
        Me.fgFuncKey_AutoOCO = New AxVSFlex7N.AxVSFlexGrid
        Me.btnFuncKey_Set = New System.Windows.Forms.Button
        Me.gpBoxFuncKey = New System.Windows.Forms.GroupBox
        Me.lblFuncKey_F2_Details = New System.Windows.Forms.Label
        Me.lblFuncKey_F5_Details = New System.Windows.Forms.Label
        Me.lblFuncKey_F6_Details = New System.Windows.Forms.Label
        Me.lblFuncKey_F6 = New System.Windows.Forms.Label
        Me.lblFuncKey_F5 = New System.Windows.Forms.Label
        Me.lblFuncKey_F2 = New System.Windows.Forms.Label
        Me.lblFuncKey_F1 = New System.Windows.Forms.Label
        Me.lblFuncKey_F1_Details = New System.Windows.Forms.Label
        Me.lblFuncKey = New System.Windows.Forms.Label
        Me.tabALSO = New System.Windows.Forms.TabPage
        Me.btnALSO_ALRemove = New System.Windows.Forms.Button
        Me.btnALSO_ALAmend = New System.Windows.Forms.Button
        Me.lblALSO_ALCondition = New System.Windows.Forms.Label
        Me.btnALSO_SORemove = New System.Windows.Forms.Button
        Me.btnALSO_SOAmend = New System.Windows.Forms.Button
        Me.lblALSO_SOOrder = New System.Windows.Forms.Label
        Me.fgALSO_AL = New AxVSFlex7N.AxVSFlexGrid
        Me.fgALSO_SO = New AxVSFlex7N.AxVSFlexGrid
        Me.gpBoxALSO_AL = New System.Windows.Forms.GroupBox
        Me.VScrollBarALSO_ALPrice = New System.Windows.Forms.VScrollBar
        Me.btnALSO_ALSearchAC = New System.Windows.Forms.Button
        Me.btnALSO_ALSearchContract = New System.Windows.Forms.Button
        Me.cboALSO_ALPriceType = New System.Windows.Forms.ComboBox
        Me.btnALSO_ALAdd = New System.Windows.Forms.Button
        Me.cboALSO_ALAC = New System.Windows.Forms.ComboBox
        Me.txtALSO_ALPrice = New System.Windows.Forms.TextBox
        Me.txtALSO_ALContract = New System.Windows.Forms.TextBox
        Me.cboALSO_ALCompare = New System.Windows.Forms.ComboBox
        Me.lblALSO_ALCompare = New System.Windows.Forms.Label
        Me.lblALSO_ALPrice = New System.Windows.Forms.Label
        Me.lblALSO_ALAC = New System.Windows.Forms.Label
        Me.lblALSO_ALPriceType = New System.Windows.Forms.Label
        Me.lblALSO_ALContract = New System.Windows.Forms.Label
        Me.lblALSO_SO = New System.Windows.Forms.Label
        Me.lblALSO_AL = New System.Windows.Forms.Label
        Me.gpBoxALSO_SO = New System.Windows.Forms.GroupBox
        Me.VScrollBarALSO_SOPrice = New System.Windows.Forms.VScrollBar
        Me.VScrollBarALSO_SOQuantity = New System.Windows.Forms.VScrollBar
        Me.btnALSO_SOSearchAC = New System.Windows.Forms.Button
        Me.btnALSO_SOSearchContract = New System.Windows.Forms.Button
        Me.btnALSO_SOAdd = New System.Windows.Forms.Button
        Me.cboALSO_SOBuySell = New System.Windows.Forms.ComboBox
        Me.txtALSO_SOQuantity = New System.Windows.Forms.TextBox
        Me.txtALSO_SOPrice = New System.Windows.Forms.TextBox
        Me.txtALSO_SOContract = New System.Windows.Forms.TextBox
        Me.cboALSO_SOAC = New System.Windows.Forms.ComboBox
        Me.lblALSO_SOPrice = New System.Windows.Forms.Label
        Me.lblALSO_SOQuantity = New System.Windows.Forms.Label
        Me.lblALSO_SOBuySell = New System.Windows.Forms.Label
        Me.lblALSO_SOContract = New System.Windows.Forms.Label
        Me.lblALSO_SOAC = New System.Windows.Forms.Label
        Me.tabStopLimit = New System.Windows.Forms.TabPage
        Me.gpBox_StopLimitServerClient = New System.Windows.Forms.GroupBox
        Me.btnStopLimit_ServerBasic = New System.Windows.Forms.Button
        Me.btnStopLimit_ServerAdvanced = New System.Windows.Forms.Button
        Me.GB_ServerStopLoss = New System.Windows.Forms.GroupBox
        Me.btnRefreshStopOrder = New System.Windows.Forms.Button
        Me.labelStopLimit_Acct = New System.Windows.Forms.Label
        Me.TB_StopOrder_Acct = New System.Windows.Forms.TextBox
        Me.lblStopLimitWarning = New System.Windows.Forms.Label
        Me.lblStopLimit_Condition = New System.Windows.Forms.Label
        Me.btnStopLimit_Remove = New System.Windows.Forms.Button
        Me.btnStopLimit_Amend = New System.Windows.Forms.Button
        Me.lblStopLimit_Order = New System.Windows.Forms.Label
        Me.lblStopLimit_Divider = New System.Windows.Forms.Label
        Me.fgStopLimit = New AxVSFlex7N.AxVSFlexGrid
        Me.btnStopLimit_Advanced = New System.Windows.Forms.Button
        Me.btnStopLimit_Basic = New System.Windows.Forms.Button
        Me.lblStopLimit_Mode = New System.Windows.Forms.Label
        Me.lblStopLimit = New System.Windows.Forms.Label
        Me.panelStopLimit_ServerBasic = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.gpBoxStopLimit_ServerBasicCondition = New System.Windows.Forms.GroupBox
        Me.cboStopLimit_ServerBasicConditionType = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_ServerBasicConditionType = New System.Windows.Forms.Label
        Me.lblStopLimit_ServerBasicConditionPrice = New System.Windows.Forms.Label
        Me.VScrollBarStopLimit_ServerBasicConditionPrice = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_ServerBasicConditionPrice = New System.Windows.Forms.TextBox
        Me.btnStopLimit_ServerBasicConditionSearchContract = New System.Windows.Forms.Button
        Me.txtStopLimit_ServerBasicConditionContract = New System.Windows.Forms.TextBox
        Me.lblStopLimit_ServerBasicConditionContract = New System.Windows.Forms.Label
        Me.btnStopLimit_ServerBasicAdd = New System.Windows.Forms.Button
        Me.gpBoxStopLimit_ServerBasicOrder = New System.Windows.Forms.GroupBox
        Me.btnStopLimit_ServerBasicOrderSearchAC = New System.Windows.Forms.Button
        Me.VScrollBarStopLimit_ServerBasicOrderQuantity = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_ServerBasicOrderQuantity = New System.Windows.Forms.TextBox
        Me.VScrollBarStopLimit_ServerBasicOrderMarkup = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_ServerBasicOrderMarkup = New System.Windows.Forms.TextBox
        Me.lblStopLimit_ServerBasicOrderQuantity = New System.Windows.Forms.Label
        Me.lblStopLimit_ServerBasicOrderMarkup = New System.Windows.Forms.Label
        Me.cboStopLimit_ServerBasicOrderAC = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_ServerBasicOrderAC = New System.Windows.Forms.Label
        Me.panelStopLimit_Advanced = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnStopLimit_AdvancedAdd = New System.Windows.Forms.Button
        Me.gpBoxStopLimit_AdvancedOrder = New System.Windows.Forms.GroupBox
        Me.VScrollBarStopLimit_AdvancedOrderPrice = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_AdvancedOrderPrice = New System.Windows.Forms.TextBox
        Me.btnStopLimit_AdvancedOrderSearchContract = New System.Windows.Forms.Button
        Me.txtStopLimit_AdvancedOrderContract = New System.Windows.Forms.TextBox
        Me.lblStopLimit_AdvancedOrderContract = New System.Windows.Forms.Label
        Me.cboStopLimit_AdvancedOrderBuySell = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_AdvancedOrderBuySell = New System.Windows.Forms.Label
        Me.btnStopLimit_AdvancedOrderSearchAC = New System.Windows.Forms.Button
        Me.lblStopLimit_AdvancedOrderResponseTime = New System.Windows.Forms.Label
        Me.VScrollBarStopLimit_AdvancedOrderResponseTime = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_AdvancedOrderResponseTime = New System.Windows.Forms.TextBox
        Me.VScrollBarStopLimit_AdvancedOrderQuantity = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_AdvancedOrderQuantity = New System.Windows.Forms.TextBox
        Me.lblStopLimit_AdvancedOrderQuantity = New System.Windows.Forms.Label
        Me.lblStopLimit_AdvancedOrderPrice = New System.Windows.Forms.Label
        Me.cboStopLimit_AdvancedOrderAC = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_AdvancedOrderAC = New System.Windows.Forms.Label
        Me.gpBoxStopLimit_AdvancedCondition = New System.Windows.Forms.GroupBox
        Me.cboStopLimit_AdvancedConditionPriceType = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_AdvancedConditionPriceType = New System.Windows.Forms.Label
        Me.cboStopLimit_AdvancedConditionCompare = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_AdvancedConditionCompare = New System.Windows.Forms.Label
        Me.lblStopLimit_AdvancedConditionPrice = New System.Windows.Forms.Label
        Me.VScrollBarStopLimit_AdvancedConditionPrice = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_AdvancedConditionPrice = New System.Windows.Forms.TextBox
        Me.btnStopLimit_AdvancedConditionSearchContract = New System.Windows.Forms.Button
        Me.txtStopLimit_AdvancedConditionContract = New System.Windows.Forms.TextBox
        Me.lblStopLimit_AdvancedConditionContract = New System.Windows.Forms.Label
        Me.panelStopLimit_Server = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnStopLimit_ServerAdd = New System.Windows.Forms.Button
        Me.gpBoxStopLimit_ServerOrder = New System.Windows.Forms.GroupBox
        Me.VScrollBarStopLimit_ServerOrderPrice = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_ServerOrderPrice = New System.Windows.Forms.TextBox
        Me.btnStopLimit_ServerOrderSearchContract = New System.Windows.Forms.Button
        Me.txtStopLimit_ServerOrderContract = New System.Windows.Forms.TextBox
        Me.lblStopLimit_ServerOrderContract = New System.Windows.Forms.Label
        Me.cboStopLimit_ServerOrderBuySell = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_ServerOrderBuySell = New System.Windows.Forms.Label
        Me.btnStopLimit_ServerOrderSearchAC = New System.Windows.Forms.Button
        Me.VScrollBarStopLimit_ServerOrderQuantity = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_ServerOrderQuantity = New System.Windows.Forms.TextBox
        Me.lblStopLimit_ServerOrderQuantity = New System.Windows.Forms.Label
        Me.lblStopLimit_ServerOrderPrice = New System.Windows.Forms.Label
        Me.cboStopLimit_ServerOrderAC = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_ServerOrderAC = New System.Windows.Forms.Label
        Me.gpBoxStopLimit_ServerCondition = New System.Windows.Forms.GroupBox
        Me.cboStopLimit_ServerConditionPriceType = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_ServerConditionPriceType = New System.Windows.Forms.Label
        Me.cboStopLimit_ServerConditionCompare = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_ServerConditionCompare = New System.Windows.Forms.Label
        Me.lblStopLimit_ServerConditionPrice = New System.Windows.Forms.Label
        Me.VScrollBarStopLimit_ServerConditionPrice = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_ServerConditionPrice = New System.Windows.Forms.TextBox
        Me.btnStopLimit_ServerConditionSearchContract = New System.Windows.Forms.Button
        Me.txtStopLimit_ServerConditionContract = New System.Windows.Forms.TextBox
        Me.lblStopLimit_ServerConditionContract = New System.Windows.Forms.Label
        Me.panelStopLimit_Basic = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnStopLimit_BasicAdd = New System.Windows.Forms.Button
        Me.gpBoxStopLimit_BasicOrder = New System.Windows.Forms.GroupBox
        Me.btnStopLimit_BasicOrderSearchAC = New System.Windows.Forms.Button
        Me.lblStopLimit_BasicOrderResponseTime = New System.Windows.Forms.Label
        Me.VScrollBarStopLimit_BasicOrderResponseTime = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_BasicOrderResponseTime = New System.Windows.Forms.TextBox
        Me.VScrollBarStopLimit_BasicOrderQuantity = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_BasicOrderQuantity = New System.Windows.Forms.TextBox
        Me.VScrollBarStopLimit_BasicOrderMarkup = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_BasicOrderMarkup = New System.Windows.Forms.TextBox
        Me.lblStopLimit_BasicOrderQuantity = New System.Windows.Forms.Label
        Me.lblStopLimit_BasicOrderMarkup = New System.Windows.Forms.Label
        Me.cboStopLimit_BasicOrderAC = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_BasicOrderAC = New System.Windows.Forms.Label
        Me.gpBoxStopLimit_BasicCondition = New System.Windows.Forms.GroupBox
        Me.cboStopLimit_BasicConditionType = New System.Windows.Forms.ComboBox
        Me.lblStopLimit_BasicConditionType = New System.Windows.Forms.Label
        Me.lblStopLimit_BasicConditionPrice = New System.Windows.Forms.Label
        Me.VScrollBarStopLimit_BasicConditionPrice = New System.Windows.Forms.VScrollBar
        Me.txtStopLimit_BasicConditionPrice = New System.Windows.Forms.TextBox
        Me.btnStopLimit_BasicConditionSearchContract = New System.Windows.Forms.Button
        Me.txtStopLimit_BasicConditionContract = New System.Windows.Forms.TextBox
        Me.lblStopLimit_BasicConditionContract = New System.Windows.Forms.Label
        Me.tabChart = New System.Windows.Forms.TabPage
        Me.Label_Panel = New System.Windows.Forms.Label
        Me.gpBoxChart_Type = New System.Windows.Forms.GroupBox
        Me.ButAdvFutChart = New System.Windows.Forms.Button
        Me.radioChart_Candlesticks = New System.Windows.Forms.RadioButton
        Me.radioChart_Bars = New System.Windows.Forms.RadioButton
        Me.ButBasFutChart = New System.Windows.Forms.Button
        Me.gpBoxChart_Buttons = New System.Windows.Forms.GroupBox
        Me.chkChart_Line = New System.Windows.Forms.CheckBox
        Me.btnChart_NormalView = New System.Windows.Forms.Button
        Me.btnChart_ZoomIn = New System.Windows.Forms.Button
        Me.btnChart_ZoomOut = New System.Windows.Forms.Button
        Me.btnChart_Clear = New System.Windows.Forms.Button
        Me.gpBoxChart_Indicator = New System.Windows.Forms.GroupBox
        Me.btnChart_RSISet = New System.Windows.Forms.Button
        Me.VScrollBarChart_Period = New System.Windows.Forms.VScrollBar
        Me.txtChart_Period = New System.Windows.Forms.TextBox
        Me.lblChart_RSIPeriod = New System.Windows.Forms.Label
        Me.radioChart_MACD = New System.Windows.Forms.RadioButton
        Me.radioChart_RSI = New System.Windows.Forms.RadioButton
        Me.gpBoxChart_MA = New System.Windows.Forms.GroupBox
        Me.chkChart_MA = New System.Windows.Forms.CheckBox
        Me.btnChart_MASet = New System.Windows.Forms.Button
        Me.VScrollBarChart_MA3 = New System.Windows.Forms.VScrollBar
        Me.txtChart_MA3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.VScrollBarChart_MA2 = New System.Windows.Forms.VScrollBar
        Me.txtChart_MA2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.VScrollBarChart_MA1 = New System.Windows.Forms.VScrollBar
        Me.txtChart_MA1 = New System.Windows.Forms.TextBox
        Me.lbl_ChartMALine1 = New System.Windows.Forms.Label
        Me.lblChart_MAPeriod = New System.Windows.Forms.Label
        Me.lstChart_Choice = New System.Windows.Forms.ListBox
        Me.cboChart_Contract = New System.Windows.Forms.ComboBox
        Me.AxTChart = New AxTeeChart.AxTChart
        Me.tabMsg = New System.Windows.Forms.TabPage
        Me.txtMessage_Agreement = New System.Windows.Forms.TextBox
        Me.txtMessage_ServiceProvider = New System.Windows.Forms.TextBox
        Me.lblMessage_Agreement = New System.Windows.Forms.Label
        Me.lblMessage_ServiceProvider = New System.Windows.Forms.Label
        Me.tabNews = New System.Windows.Forms.TabPage
        Me.lblNews = New System.Windows.Forms.Label
        Me.AxWebBrowser = New AxSHDocVw.AxWebBrowser
        Me.tab20Depth = New System.Windows.Forms.TabPage
        Me.BtnEject = New System.Windows.Forms.Button
        Me.btn20PriceDepth_Connect = New System.Windows.Forms.Button
        Me.btn20PriceDepth_Remove = New System.Windows.Forms.Button
        Me.lbl20PriceDepth_PowerBars = New System.Windows.Forms.Label
        Me.panel20PriceDepth_PowerBarContainer = New System.Windows.Forms.Panel
        Me.lbl20PriceDepth_PowerBarBid = New System.Windows.Forms.Label
        Me.lbl20PriceDepth_PowerBarAsk = New System.Windows.Forms.Label
        Me.lbl20PriceDepth_Contract = New System.Windows.Forms.Label
        Me.gpBox20PriceDepth_Contract = New System.Windows.Forms.GroupBox
        Me.cbo20PriceDepth_Contract = New System.Windows.Forms.ComboBox
        Me.fg20PriceDepth = New AxVSFlex7N.AxVSFlexGrid
        Me.lbl20PriceDepth = New System.Windows.Forms.Label
        Me.imageListTabMain = New System.Windows.Forms.ImageList(Me.components)
        Me.AxSSTabOrder_NotDone = New AxTabDlg.AxSSTab
        Me.btnOrder = New System.Windows.Forms.Button
        Me.fgOrder_NotDone = New AxVSFlex7N.AxVSFlexGrid
        Me.AxSSTabOrder_Done = New AxTabDlg.AxSSTab
        Me.txtOrder_AC = New System.Windows.Forms.TextBox
        Me.chkOrder_AC = New System.Windows.Forms.CheckBox
        Me.chkOrder_MyOrderOnly = New System.Windows.Forms.CheckBox
        Me.chkOrder_DoneOnly = New System.Windows.Forms.CheckBox
        Me.btnOrder_Print = New System.Windows.Forms.Button
        Me.lblOrder_Count = New System.Windows.Forms.Label
        Me.panelOrder_NotifyOutstanding = New System.Windows.Forms.Panel
        Me.panelOrder_NotifyPending = New System.Windows.Forms.Panel
        Me.panelOrder_NotifyApproval = New System.Windows.Forms.Panel
        Me.AxSSTabEnterOrder = New AxTabDlg.AxSSTab
        Me.lblEnterOrder_ID = New System.Windows.Forms.Label
        Me.lblEnterOrder_Price = New System.Windows.Forms.Label
        Me.lblEnterOrder_Quantity = New System.Windows.Forms.Label
        Me.txtEnterOrder_ID = New System.Windows.Forms.TextBox
        Me.txtEnterOrder_Quantity = New System.Windows.Forms.TextBox
        Me.VScrollBarEnterOrder_Price = New System.Windows.Forms.VScrollBar
        Me.VScrollBarEnterOrder_Quantity = New System.Windows.Forms.VScrollBar
        Me.btnEnterOrder_Buy = New System.Windows.Forms.Button
        Me.btnEnterOrder_Sell = New System.Windows.Forms.Button
        Me.btnEnterOrder_SearchID = New System.Windows.Forms.Button
        Me.lblEnterOrder_AC = New System.Windows.Forms.Label
        Me.cboEnterOrder_AC = New System.Windows.Forms.ComboBox
        Me.chkEnterOrder_AO = New System.Windows.Forms.CheckBox
        Me.btnEnterOrder_Recover = New System.Windows.Forms.Button
        Me.btnEnterOrder_SearchAccount = New System.Windows.Forms.Button
        Me.txtEnterOrder_Price = New System.Windows.Forms.TextBox
        Me.btnSearchContract = New System.Windows.Forms.Button
        Me.btnQuoteRequest = New System.Windows.Forms.Button
        Me.lblBidAskCurrentContract = New System.Windows.Forms.Label
        Me.lblEnterOrder_MarkupDetails = New System.Windows.Forms.Label
        Me.chkEnterOrder_Markup = New System.Windows.Forms.CheckBox
        Me.fgBidAndAskTitle = New AxVSFlex7N.AxVSFlexGrid
        Me.lblRecoveringOrder = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnStatus_WebService = New System.Windows.Forms.Button
        Me.btnStatus_LocalFutures = New System.Windows.Forms.Button
        Me.btnStatus_Order = New System.Windows.Forms.Button
        Me.ToolTip_statusLocalFutures = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip_statusOrder = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelStatus_WebService = New System.Windows.Forms.Panel
        Me.panelStatus_Order = New System.Windows.Forms.Panel
        Me.panelStatus_LocalFutures = New System.Windows.Forms.Panel
        Me.ToolTip_statusWebService = New System.Windows.Forms.ToolTip(Me.components)
        Me.timerOpt_ChangeComponents = New System.Timers.Timer
        Me.tabOrderType = New System.Windows.Forms.TabControl
        Me.tabOrderType_Local = New System.Windows.Forms.TabPage
        Me.btnOrder_PullAll = New System.Windows.Forms.Button
        Me.fgOrder_Done = New AxVSFlex7N.AxVSFlexGrid
        Me.tabOrderType_Foreign = New System.Windows.Forms.TabPage
        Me.panelOrder_NotifyOutstandingFF = New System.Windows.Forms.Panel
        Me.panelOrder_NotifyPendingFF = New System.Windows.Forms.Panel
        Me.btnOrder_PrintFF = New System.Windows.Forms.Button
        Me.chkOrder_DoneOnlyFF = New System.Windows.Forms.CheckBox
        Me.fgOrder_NotDoneFF = New AxVSFlex7N.AxVSFlexGrid
        Me.fgOrder_DoneFF = New AxVSFlex7N.AxVSFlexGrid
        Me.txtOrder_ACFF = New System.Windows.Forms.TextBox
        Me.btnOrderFF = New System.Windows.Forms.Button
        Me.chkOrder_ACFF = New System.Windows.Forms.CheckBox
        Me.chkOrder_MyOrderOnlyFF = New System.Windows.Forms.CheckBox
        Me.lblOrder_CountFF = New System.Windows.Forms.Label
        Me.AxSSTabOrder_DoneFF = New AxTabDlg.AxSSTab
        Me.AxSSTabOrder_NotDoneFF = New AxTabDlg.AxSSTab
        Me.lblEnterOrder_FFIndicator = New System.Windows.Forms.Label
        Me.lblEnterOrder_NotAllowed = New System.Windows.Forms.Label
        Me.btnMarginTable = New System.Windows.Forms.Button
        Me.fgPriceTitle = New AxVSFlex7N.AxVSFlexGrid
        Me.fgPrice = New AxVSFlex7N.AxVSFlexGrid
        Me.btnFastTrade = New System.Windows.Forms.Button
        Me.btnAdd10DepthPrice = New System.Windows.Forms.Button
        Me.lblName = New System.Windows.Forms.Label
        Me.lblClientName = New System.Windows.Forms.Label
        Me.btnPopUp_EnterOrder = New System.Windows.Forms.Button
        Me.ToolTip_10Depth = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip_AddTradeWin = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.fgBidAndAsk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.timerRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tabData.SuspendLayout()
        CType(Me.fgMarketData_Avg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgMarketData_PLEquity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgOpenInterest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgMarketData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOption.SuspendLayout()
        CType(Me.fgOpt_PriceGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgOpt_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabForeignFutures.SuspendLayout()
        Me.gpBoxFF_UserDefine.SuspendLayout()
        Me.gpBoxFF_Default.SuspendLayout()
        CType(Me.fgFF_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFFPositions.SuspendLayout()
        CType(Me.fgFFP_Equity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgFFP_Position, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSettings.SuspendLayout()
        Me.gpBoxSettings_AC.SuspendLayout()
        CType(Me.fgSettings_AC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpBoxSettings_EnterOrder.SuspendLayout()
        Me.tabHotKeys.SuspendLayout()
        CType(Me.fgFuncKey_OCO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgFuncKey_AutoOCO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpBoxFuncKey.SuspendLayout()
        Me.tabALSO.SuspendLayout()
        CType(Me.fgALSO_AL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgALSO_SO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpBoxALSO_AL.SuspendLayout()
        Me.gpBoxALSO_SO.SuspendLayout()
        Me.tabStopLimit.SuspendLayout()
        Me.gpBox_StopLimitServerClient.SuspendLayout()
        Me.GB_ServerStopLoss.SuspendLayout()
        CType(Me.fgStopLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelStopLimit_ServerBasic.SuspendLayout()
        Me.gpBoxStopLimit_ServerBasicCondition.SuspendLayout()
        Me.gpBoxStopLimit_ServerBasicOrder.SuspendLayout()
        Me.panelStopLimit_Advanced.SuspendLayout()
        Me.gpBoxStopLimit_AdvancedOrder.SuspendLayout()
        Me.gpBoxStopLimit_AdvancedCondition.SuspendLayout()
        Me.panelStopLimit_Server.SuspendLayout()
        Me.gpBoxStopLimit_ServerOrder.SuspendLayout()
        Me.gpBoxStopLimit_ServerCondition.SuspendLayout()
        Me.panelStopLimit_Basic.SuspendLayout()
        Me.gpBoxStopLimit_BasicOrder.SuspendLayout()
        Me.gpBoxStopLimit_BasicCondition.SuspendLayout()
        Me.tabChart.SuspendLayout()
        Me.gpBoxChart_Type.SuspendLayout()
        Me.gpBoxChart_Buttons.SuspendLayout()
        Me.gpBoxChart_Indicator.SuspendLayout()
        Me.gpBoxChart_MA.SuspendLayout()
        CType(Me.AxTChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMsg.SuspendLayout()
        Me.tabNews.SuspendLayout()
        CType(Me.AxWebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab20Depth.SuspendLayout()
        Me.panel20PriceDepth_PowerBarContainer.SuspendLayout()
        Me.gpBox20PriceDepth_Contract.SuspendLayout()
        CType(Me.fg20PriceDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSSTabOrder_NotDone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgOrder_NotDone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSSTabOrder_Done, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSSTabEnterOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgBidAndAskTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelStatus_WebService.SuspendLayout()
        Me.panelStatus_Order.SuspendLayout()
        Me.panelStatus_LocalFutures.SuspendLayout()
        CType(Me.timerOpt_ChangeComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOrderType.SuspendLayout()
        Me.tabOrderType_Local.SuspendLayout()
        CType(Me.fgOrder_Done, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOrderType_Foreign.SuspendLayout()
        CType(Me.fgOrder_NotDoneFF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgOrder_DoneFF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSSTabOrder_DoneFF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSSTabOrder_NotDoneFF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgPriceTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(48, 8)
        Me.txtCode.MaxLength = 11
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(88, 22)
        Me.txtCode.TabIndex = 1
        Me.txtCode.Text = ""
        Me.txtCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.Location = New System.Drawing.Point(8, 8)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(40, 24)
        Me.lblID.TabIndex = 2
        Me.lblID.Text = "ID:"
        '
        'btnDisplayContract
        '
        Me.btnDisplayContract.Location = New System.Drawing.Point(176, 8)
        Me.btnDisplayContract.Name = "btnDisplayContract"
        Me.btnDisplayContract.Size = New System.Drawing.Size(72, 24)
        Me.btnDisplayContract.TabIndex = 4
        Me.btnDisplayContract.Text = "DISPLAY"
        '
        'fgBidAndAsk
        '
        Me.fgBidAndAsk.Location = New System.Drawing.Point(0, 109)
        Me.fgBidAndAsk.Name = "fgBidAndAsk"
        Me.fgBidAndAsk.OcxState = CType(resources.GetObject("fgBidAndAsk.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgBidAndAsk.Size = New System.Drawing.Size(662, 52)
        Me.fgBidAndAsk.TabIndex = 6
        '
        'timerRefresh
        '
        Me.timerRefresh.Enabled = True
        Me.timerRefresh.SynchronizingObject = Me
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabData)
        Me.tabMain.Controls.Add(Me.tabOption)
        Me.tabMain.Controls.Add(Me.tabForeignFutures)
        Me.tabMain.Controls.Add(Me.tabFFPositions)
        Me.tabMain.Controls.Add(Me.tabSettings)
        Me.tabMain.Controls.Add(Me.tabHotKeys)
        Me.tabMain.Controls.Add(Me.tabALSO)
        Me.tabMain.Controls.Add(Me.tabStopLimit)
        Me.tabMain.Controls.Add(Me.tabChart)
        Me.tabMain.Controls.Add(Me.tabMsg)
        Me.tabMain.Controls.Add(Me.tabNews)
        Me.tabMain.Controls.Add(Me.tab20Depth)
        Me.tabMain.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.ImageList = Me.imageListTabMain
        Me.tabMain.ItemSize = New System.Drawing.Size(109, 20)
        Me.tabMain.Location = New System.Drawing.Point(0, 160)
        Me.tabMain.Multiline = True
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(664, 544)
        Me.tabMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabMain.TabIndex = 8
        '
        'tabData
        '
        Me.tabData.Controls.Add(Me.btnMarketData_ShowDefault2)
        Me.tabData.Controls.Add(Me.lblPowerBarsDividerLine)
        Me.tabData.Controls.Add(Me.btnMarketData_AvgDisplay)
        Me.tabData.Controls.Add(Me.btnMarketData_ShowUser)
        Me.tabData.Controls.Add(Me.btnMarketData_SetUser)
        Me.tabData.Controls.Add(Me.cboMarketData_Pages)
        Me.tabData.Controls.Add(Me.btnMarketData_ShowDefault)
        Me.tabData.Controls.Add(Me.lblMarketData_Default)
        Me.tabData.Controls.Add(Me.chkMarketData_AvgDayTrade)
        Me.tabData.Controls.Add(Me.cboMarketData_AvgDelta)
        Me.tabData.Controls.Add(Me.cboMarketData_AvgAC)
        Me.tabData.Controls.Add(Me.lblMarkatData_AvgAC)
        Me.tabData.Controls.Add(Me.lblMarketData_AveragePrice)
        Me.tabData.Controls.Add(Me.fgMarketData_Avg)
        Me.tabData.Controls.Add(Me.btnMarketData_PLShow)
        Me.tabData.Controls.Add(Me.lblMarketData_IndEquity)
        Me.tabData.Controls.Add(Me.fgMarketData_PLEquity)
        Me.tabData.Controls.Add(Me.fgOpenInterest)
        Me.tabData.Controls.Add(Me.lblMarketData)
        Me.tabData.Controls.Add(Me.fgMarketData)
        Me.tabData.Controls.Add(Me.btnMarketData_AvgSearchAC)
        Me.tabData.Controls.Add(Me.panelPowerBarB3)
        Me.tabData.Controls.Add(Me.panelPowerBarB2)
        Me.tabData.Controls.Add(Me.panelPowerBarB1)
        Me.tabData.Controls.Add(Me.panelPowerBarA5)
        Me.tabData.Controls.Add(Me.panelPowerBarA4)
        Me.tabData.Controls.Add(Me.panelPowerBarA3)
        Me.tabData.Controls.Add(Me.panelPowerBarA2)
        Me.tabData.Controls.Add(Me.panelPowerBarA1)
        Me.tabData.Controls.Add(Me.panelPowerBarB5)
        Me.tabData.Controls.Add(Me.panelPowerBarB4)
        Me.tabData.Controls.Add(Me.panelPowerBarBox)
        Me.tabData.Controls.Add(Me.LabUpdateTimeTitle)
        Me.tabData.Controls.Add(Me.LabUpdateTime)
        Me.tabData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabData.Location = New System.Drawing.Point(4, 44)
        Me.tabData.Name = "tabData"
        Me.tabData.Size = New System.Drawing.Size(656, 496)
        Me.tabData.TabIndex = 0
        Me.tabData.Text = "Data, P/L"
        '
        'btnMarketData_ShowDefault2
        '
        Me.btnMarketData_ShowDefault2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarketData_ShowDefault2.Location = New System.Drawing.Point(416, 28)
        Me.btnMarketData_ShowDefault2.Name = "btnMarketData_ShowDefault2"
        Me.btnMarketData_ShowDefault2.Size = New System.Drawing.Size(48, 24)
        Me.btnMarketData_ShowDefault2.TabIndex = 65
        Me.btnMarketData_ShowDefault2.Text = "Default2"
        '
        'lblPowerBarsDividerLine
        '
        Me.lblPowerBarsDividerLine.BackColor = System.Drawing.Color.Black
        Me.lblPowerBarsDividerLine.Location = New System.Drawing.Point(260, 6)
        Me.lblPowerBarsDividerLine.Name = "lblPowerBarsDividerLine"
        Me.lblPowerBarsDividerLine.Size = New System.Drawing.Size(1, 46)
        Me.lblPowerBarsDividerLine.TabIndex = 59
        '
        'btnMarketData_AvgDisplay
        '
        Me.btnMarketData_AvgDisplay.Location = New System.Drawing.Point(192, 296)
        Me.btnMarketData_AvgDisplay.Name = "btnMarketData_AvgDisplay"
        Me.btnMarketData_AvgDisplay.Size = New System.Drawing.Size(72, 20)
        Me.btnMarketData_AvgDisplay.TabIndex = 55
        Me.btnMarketData_AvgDisplay.Text = "Display"
        '
        'btnMarketData_ShowUser
        '
        Me.btnMarketData_ShowUser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarketData_ShowUser.Location = New System.Drawing.Point(520, 28)
        Me.btnMarketData_ShowUser.Name = "btnMarketData_ShowUser"
        Me.btnMarketData_ShowUser.Size = New System.Drawing.Size(128, 24)
        Me.btnMarketData_ShowUser.TabIndex = 62
        Me.btnMarketData_ShowUser.Text = "Show User Defined"
        '
        'btnMarketData_SetUser
        '
        Me.btnMarketData_SetUser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarketData_SetUser.Location = New System.Drawing.Point(520, 4)
        Me.btnMarketData_SetUser.Name = "btnMarketData_SetUser"
        Me.btnMarketData_SetUser.Size = New System.Drawing.Size(128, 24)
        Me.btnMarketData_SetUser.TabIndex = 61
        Me.btnMarketData_SetUser.Text = "Set User Defined"
        '
        'cboMarketData_Pages
        '
        Me.cboMarketData_Pages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarketData_Pages.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarketData_Pages.Location = New System.Drawing.Point(464, 28)
        Me.cboMarketData_Pages.Name = "cboMarketData_Pages"
        Me.cboMarketData_Pages.Size = New System.Drawing.Size(48, 23)
        Me.cboMarketData_Pages.TabIndex = 60
        '
        'btnMarketData_ShowDefault
        '
        Me.btnMarketData_ShowDefault.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarketData_ShowDefault.Location = New System.Drawing.Point(368, 28)
        Me.btnMarketData_ShowDefault.Name = "btnMarketData_ShowDefault"
        Me.btnMarketData_ShowDefault.Size = New System.Drawing.Size(48, 24)
        Me.btnMarketData_ShowDefault.TabIndex = 59
        Me.btnMarketData_ShowDefault.Text = "Show Default"
        '
        'lblMarketData_Default
        '
        Me.lblMarketData_Default.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarketData_Default.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarketData_Default.Location = New System.Drawing.Point(368, 8)
        Me.lblMarketData_Default.Name = "lblMarketData_Default"
        Me.lblMarketData_Default.Size = New System.Drawing.Size(144, 16)
        Me.lblMarketData_Default.TabIndex = 58
        Me.lblMarketData_Default.Text = "Default"
        '
        'chkMarketData_AvgDayTrade
        '
        Me.chkMarketData_AvgDayTrade.Location = New System.Drawing.Point(360, 296)
        Me.chkMarketData_AvgDayTrade.Name = "chkMarketData_AvgDayTrade"
        Me.chkMarketData_AvgDayTrade.Size = New System.Drawing.Size(184, 16)
        Me.chkMarketData_AvgDayTrade.TabIndex = 57
        Me.chkMarketData_AvgDayTrade.Text = "Show Day Trade Only"
        '
        'cboMarketData_AvgDelta
        '
        Me.cboMarketData_AvgDelta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarketData_AvgDelta.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarketData_AvgDelta.Location = New System.Drawing.Point(272, 296)
        Me.cboMarketData_AvgDelta.Name = "cboMarketData_AvgDelta"
        Me.cboMarketData_AvgDelta.Size = New System.Drawing.Size(80, 23)
        Me.cboMarketData_AvgDelta.TabIndex = 56
        '
        'cboMarketData_AvgAC
        '
        Me.cboMarketData_AvgAC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarketData_AvgAC.Location = New System.Drawing.Point(56, 296)
        Me.cboMarketData_AvgAC.Name = "cboMarketData_AvgAC"
        Me.cboMarketData_AvgAC.Size = New System.Drawing.Size(96, 24)
        Me.cboMarketData_AvgAC.TabIndex = 54
        '
        'lblMarkatData_AvgAC
        '
        Me.lblMarkatData_AvgAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkatData_AvgAC.Location = New System.Drawing.Point(16, 296)
        Me.lblMarkatData_AvgAC.Name = "lblMarkatData_AvgAC"
        Me.lblMarkatData_AvgAC.Size = New System.Drawing.Size(40, 16)
        Me.lblMarkatData_AvgAC.TabIndex = 53
        Me.lblMarkatData_AvgAC.Text = "A / C"
        '
        'lblMarketData_AveragePrice
        '
        Me.lblMarketData_AveragePrice.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarketData_AveragePrice.ForeColor = System.Drawing.Color.Green
        Me.lblMarketData_AveragePrice.Location = New System.Drawing.Point(8, 272)
        Me.lblMarketData_AveragePrice.Name = "lblMarketData_AveragePrice"
        Me.lblMarketData_AveragePrice.Size = New System.Drawing.Size(104, 24)
        Me.lblMarketData_AveragePrice.TabIndex = 52
        Me.lblMarketData_AveragePrice.Text = "Average Price"
        Me.lblMarketData_AveragePrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fgMarketData_Avg
        '
        Me.fgMarketData_Avg.ContainingControl = Me
        Me.fgMarketData_Avg.Location = New System.Drawing.Point(0, 320)
        Me.fgMarketData_Avg.Name = "fgMarketData_Avg"
        Me.fgMarketData_Avg.OcxState = CType(resources.GetObject("fgMarketData_Avg.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgMarketData_Avg.Size = New System.Drawing.Size(472, 176)
        Me.fgMarketData_Avg.TabIndex = 51
        '
        'btnMarketData_PLShow
        '
        Me.btnMarketData_PLShow.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarketData_PLShow.Location = New System.Drawing.Point(592, 304)
        Me.btnMarketData_PLShow.Name = "btnMarketData_PLShow"
        Me.btnMarketData_PLShow.Size = New System.Drawing.Size(56, 22)
        Me.btnMarketData_PLShow.TabIndex = 50
        Me.btnMarketData_PLShow.Text = "Show"
        '
        'lblMarketData_IndEquity
        '
        Me.lblMarketData_IndEquity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarketData_IndEquity.ForeColor = System.Drawing.Color.Green
        Me.lblMarketData_IndEquity.Location = New System.Drawing.Point(488, 312)
        Me.lblMarketData_IndEquity.Name = "lblMarketData_IndEquity"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub
#End Region

End Class
