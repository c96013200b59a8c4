Partial Public Class frmFunctionKeys

    Public Sub New()
        ' InitializeComponent must run before Load, because Load puts these controls into
        ' spinTarget and reads and writes their values.
        MyBase.New()
        InitializeComponent()
    End Sub

    ' Created by InitializeComponent (frmFunctionKeys.InitializeComponent.vb) and declared nowhere else.
    Friend WithEvents tabBuySell As System.Windows.Forms.TabControl
    Friend WithEvents tabBuy As System.Windows.Forms.TabPage
    Friend WithEvents tabSell As System.Windows.Forms.TabPage
    Friend WithEvents gpBoxBuy As System.Windows.Forms.GroupBox
    Friend WithEvents chkBuy_FuncF1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboBuy_Price As System.Windows.Forms.ComboBox
    Friend WithEvents cboBuy_AutomaticOCOPrice As System.Windows.Forms.ComboBox
    Friend WithEvents txtBuy_MarkUp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The two Buy scroll bars are keys in spinTarget, which maps each one to the text box it
    ''' steps.
    ''' </summary>
    Friend WithEvents VScrollBarBuy_Markup As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarBuy_AutomaticOCOPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents lblBuy_MarketBuyOrder As System.Windows.Forms.Label
    Friend WithEvents lblBuy_PriceEqual As System.Windows.Forms.Label
    Friend WithEvents lblBuy_Plus As System.Windows.Forms.Label
    Friend WithEvents lblBuy_PlaceOCO As System.Windows.Forms.Label
    Friend WithEvents lblBuy_LimitEqualMarket As System.Windows.Forms.Label
    Friend WithEvents lblBuy_StopEqualMarket As System.Windows.Forms.Label
    Friend WithEvents lblBuy_StopEqualSell As System.Windows.Forms.Label
    Friend WithEvents lblBuy_Line As System.Windows.Forms.Label
    Friend WithEvents lblBuy_AutomaticOCO As System.Windows.Forms.Label
    Friend WithEvents lblBuy_AutomaticOCOIf As System.Windows.Forms.Label
    Friend WithEvents lblBuy_AutomaticOCOGE As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer container is disposed only on an explicit Dispose (disposing True); the
        ' base form is disposed in every case.
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
