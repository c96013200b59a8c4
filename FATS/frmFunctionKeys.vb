' Declares the controls of a Windows Forms form, split by name into buy and sell sets: text boxes,
' labels, buttons, check boxes, vertical scroll bars, one combo box and one group box. Each field
' is Friend WithEvents, so code elsewhere in the assembly can reach the control, and methods of
' this class can bind to its events with Handles clauses. A field stays Nothing until a control is
' assigned to it, and handlers attach only at that assignment.
Partial Public Class frmFunctionKeys
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Assigning a different control to a WithEvents field detaches its Handles methods from the
    ''' old control and attaches them to the new one, so replacing a control at run time keeps its
    ''' handlers working.
    ''' </summary>
    Friend WithEvents txtBuy_AutomaticOCOPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblBuy_AutomaticOCOThen As System.Windows.Forms.Label
    Friend WithEvents btnBuy_AutomaticOCO As System.Windows.Forms.Button
    Friend WithEvents chkBuy_FuncF2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtBuy_LimitEqualMarketPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblBuy_LimitEqualMarketPlus As System.Windows.Forms.Label
    Friend WithEvents lblBuy_StopEqualMarketMinus As System.Windows.Forms.Label
    Friend WithEvents lblBuy_StopEqualSellMinus As System.Windows.Forms.Label
    ''' <summary>
    ''' A vertical scroll bar's Value grows downward, so the up arrow lowers it. User scrolling
    ''' stops at Maximum minus LargeChange plus one, so with Minimum 0, Maximum 100 and LargeChange
    ''' 10 the highest value the user can reach is 91.
    ''' </summary>
    Friend WithEvents VScrollBarBuy_LimitEqualMarket As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarBuy_StopEqualMarket As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarBuy_StopEqualSell As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' Controls added to this group box's Controls collection are disabled and hidden along with
    ''' it.
    ''' </summary>
    Friend WithEvents gpBoxSell As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkSell_FuncF6 As System.Windows.Forms.CheckBox
    Friend WithEvents VScrollBarSell_StopEqualSell As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarSell_StopEqualMarket As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarSell_LimitEqualMarket As System.Windows.Forms.VScrollBar
    Friend WithEvents txtSell_LimitEqualMarketPrice As System.Windows.Forms.TextBox
    Friend WithEvents btnSell_AutomaticOCO As System.Windows.Forms.Button
    Friend WithEvents lblSell_AutomaticOCOThen As System.Windows.Forms.Label
    Friend WithEvents VScrollBarSell_AutomaticOCOPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents txtSell_AutomaticOCOPrice As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SelectedIndex is -1 while no item is selected, so code reading this box must handle that
    ''' case.
    ''' </summary>
    Friend WithEvents cboSell_AutomaticOCOPrice As System.Windows.Forms.ComboBox
    Friend WithEvents lblSell_AutomaticOCOIf As System.Windows.Forms.Label
    Friend WithEvents lblSell_AutomaticOCO As System.Windows.Forms.Label
    Friend WithEvents lblSell_Line As System.Windows.Forms.Label
    Friend WithEvents lblSell_StopEqualSell As System.Windows.Forms.Label
    Friend WithEvents lblSell_StopEqualMarket As System.Windows.Forms.Label
    Friend WithEvents lblSell_LimitEqualMarket As System.Windows.Forms.Label
    Friend WithEvents VScrollBarSell_Markup As System.Windows.Forms.VScrollBar
#End Region

End Class
