Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEnterOrder_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtEnterOrder_Quantity As System.Windows.Forms.TextBox
    Friend WithEvents btnEnterOrder_Buy As System.Windows.Forms.Button
    Friend WithEvents btnEnterOrder_Sell As System.Windows.Forms.Button
    Friend WithEvents btnEnterOrder_SearchID As System.Windows.Forms.Button
    Friend WithEvents VScrollBarEnterOrder_Price As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarEnterOrder_Quantity As System.Windows.Forms.VScrollBar
    Friend WithEvents lblEnterOrder_AC As System.Windows.Forms.Label
    Friend WithEvents chkEnterOrder_AO As System.Windows.Forms.CheckBox
    Friend WithEvents btnEnterOrder_Recover As System.Windows.Forms.Button
    Friend WithEvents cboEnterOrder_AC As System.Windows.Forms.ComboBox
    Friend WithEvents btnEnterOrder_SearchAccount As System.Windows.Forms.Button
    Friend WithEvents txtEnterOrder_Price As System.Windows.Forms.TextBox
    Friend WithEvents fgMarketData_PLEquity As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lblMarketData_IndEquity As System.Windows.Forms.Label
    Friend WithEvents btnMarketData_PLShow As System.Windows.Forms.Button
    Friend WithEvents lblMarketData_AveragePrice As System.Windows.Forms.Label
    Friend WithEvents fgMarketData_Avg As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lblMarkatData_AvgAC As System.Windows.Forms.Label
    Friend WithEvents cboMarketData_AvgAC As System.Windows.Forms.ComboBox
    Friend WithEvents btnMarketData_AvgSearchAC As System.Windows.Forms.Button
    Friend WithEvents btnMarketData_AvgDisplay As System.Windows.Forms.Button
    Friend WithEvents cboMarketData_AvgDelta As System.Windows.Forms.ComboBox
    Friend WithEvents chkMarketData_AvgDayTrade As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearchContract As System.Windows.Forms.Button
    Friend WithEvents btnQuoteRequest As System.Windows.Forms.Button
    Friend WithEvents lblOpt_Month As System.Windows.Forms.Label
    Friend WithEvents lblOpt_Year As System.Windows.Forms.Label
    Friend WithEvents lblBidAskCurrentContract As System.Windows.Forms.Label
    Friend WithEvents lblMarketData_Default As System.Windows.Forms.Label
    Friend WithEvents cboMarketData_Pages As System.Windows.Forms.ComboBox
    Friend WithEvents btnMarketData_SetUser As System.Windows.Forms.Button
    Friend WithEvents btnMarketData_ShowUser As System.Windows.Forms.Button
    Friend WithEvents btnMarketData_ShowDefault As System.Windows.Forms.Button
    Friend WithEvents tabHotKeys As System.Windows.Forms.TabPage
    Friend WithEvents lblFuncKey_F1 As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_F1_Details As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_F2 As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_F6 As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_F5 As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_F6_Details As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_F5_Details As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_F2_Details As System.Windows.Forms.Label
    Friend WithEvents btnFuncKey_Set As System.Windows.Forms.Button
End Class
