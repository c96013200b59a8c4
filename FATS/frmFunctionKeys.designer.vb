Partial Class frmFunctionKeys
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSell_MarkUp As System.Windows.Forms.TextBox
    Friend WithEvents cboSell_Price As System.Windows.Forms.ComboBox
    Friend WithEvents lblSell_PriceEqual As System.Windows.Forms.Label
    Friend WithEvents lblSell_PlaceOCO As System.Windows.Forms.Label
    Friend WithEvents chkSell_FuncF5 As System.Windows.Forms.CheckBox
    Friend WithEvents lblSell_MarketSellOrder As System.Windows.Forms.Label
    Friend WithEvents lblSell_StopEqualSellPlus As System.Windows.Forms.Label
    Friend WithEvents lblSell_StopEqualMarketPlus As System.Windows.Forms.Label
    Friend WithEvents lblSell_LimitEqualMarketMinus As System.Windows.Forms.Label
    Friend WithEvents lblSell_AutomaticOCOLE As System.Windows.Forms.Label
    Friend WithEvents lblSell_Minus As System.Windows.Forms.Label
    Friend WithEvents txtSell_StopEqualSellPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtSell_StopEqualMarketPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtBuy_StopEqualSellPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtBuy_StopEqualMarketPrice As System.Windows.Forms.TextBox
    Friend WithEvents gpBoxSetting As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetting_AllKeys As System.Windows.Forms.Button
    Friend WithEvents VScrollBarSetting_Qty As System.Windows.Forms.VScrollBar
    Friend WithEvents lblSetting_Quantity As System.Windows.Forms.Label
    Friend WithEvents lblSetting_ID As System.Windows.Forms.Label
    Friend WithEvents lblSetting_AC As System.Windows.Forms.Label
    Friend WithEvents btnSetting_SearchAC As System.Windows.Forms.Button
    Friend WithEvents txtSetting_Quantity As System.Windows.Forms.TextBox
    Friend WithEvents cboSetting_AC As System.Windows.Forms.ComboBox
    Friend WithEvents txtSetting_ID As System.Windows.Forms.TextBox
    Friend WithEvents btnSetting_SearchID As System.Windows.Forms.Button
End Class
