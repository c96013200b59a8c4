Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend WithEvents fields let any code in the assembly reach these controls. Any frmMain
    ''' method with a Handles clause naming one of them is wired to the instance held in the field,
    ''' so assigning a new control moves those handlers to it and setting the field to Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents btnChart_Clear As System.Windows.Forms.Button
    Friend WithEvents btnChart_ZoomOut As System.Windows.Forms.Button
    Friend WithEvents btnChart_ZoomIn As System.Windows.Forms.Button
    Friend WithEvents btnChart_NormalView As System.Windows.Forms.Button
    Friend WithEvents chkChart_Line As System.Windows.Forms.CheckBox
    Friend WithEvents radioChart_Bars As System.Windows.Forms.RadioButton
    Friend WithEvents radioChart_Candlesticks As System.Windows.Forms.RadioButton
    Friend WithEvents tabStopLimit As System.Windows.Forms.TabPage
    Friend WithEvents lblStopLimit As System.Windows.Forms.Label
    Friend WithEvents tabMsg As System.Windows.Forms.TabPage
    Friend WithEvents tabNews As System.Windows.Forms.TabPage
    Friend WithEvents lblStopLimit_Mode As System.Windows.Forms.Label
    Friend WithEvents panelStopLimit_Basic As System.Windows.Forms.Panel
    Friend WithEvents gpBoxStopLimit_BasicCondition As System.Windows.Forms.GroupBox
    Friend WithEvents gpBoxStopLimit_BasicOrder As System.Windows.Forms.GroupBox
    Friend WithEvents panelStopLimit_Advanced As System.Windows.Forms.Panel
    Friend WithEvents btnStopLimit_Basic As System.Windows.Forms.Button
    Friend WithEvents btnStopLimit_Advanced As System.Windows.Forms.Button
    ''' <summary>
    ''' This grid is an ActiveX control hosted through an AxHost-style interop wrapper rather than a
    ''' native Windows Forms control. Its properties and events pass through that wrapper, and the
    ''' underlying COM control must be registered on the machine before the form can create it.
    ''' </summary>
    Friend WithEvents fgStopLimit As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lblStopLimit_Divider As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_Condition As System.Windows.Forms.Label
    Friend WithEvents btnStopLimit_Remove As System.Windows.Forms.Button
    Friend WithEvents btnStopLimit_Amend As System.Windows.Forms.Button
    Friend WithEvents lblStopLimit_Order As System.Windows.Forms.Label
    Friend WithEvents gpBoxStopLimit_AdvancedOrder As System.Windows.Forms.GroupBox
    Friend WithEvents gpBoxStopLimit_AdvancedCondition As System.Windows.Forms.GroupBox
    Friend WithEvents lblStopLimit_AdvancedConditionContract As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderResponseTime As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderQuantity As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderAC As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedConditionCompare As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedConditionPrice As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedConditionPriceType As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderBuySell As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderContract As System.Windows.Forms.Label
    Friend WithEvents txtStopLimit_AdvancedConditionPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtStopLimit_AdvancedConditionContract As System.Windows.Forms.TextBox
    Friend WithEvents txtStopLimit_AdvancedOrderContract As System.Windows.Forms.TextBox
    Friend WithEvents txtStopLimit_AdvancedOrderResponseTime As System.Windows.Forms.TextBox
    Friend WithEvents txtStopLimit_AdvancedOrderQuantity As System.Windows.Forms.TextBox
    Friend WithEvents btnStopLimit_AdvancedAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms VScrollBar's Value stays between Minimum and Maximum, but dragging or
    ''' clicking only reaches Maximum - LargeChange + 1. With the defaults (Minimum 0, Maximum 100,
    ''' LargeChange 10) the user can scroll only to 91, while code can still set Value to 100.
    ''' </summary>
    Friend WithEvents VScrollBarStopLimit_AdvancedOrderQuantity As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' Text in a ComboBox can differ from every listed item unless DropDownStyle is DropDownList,
    ''' so readers of the selection cannot assume SelectedIndex is valid.
    ''' </summary>
    Friend WithEvents cboStopLimit_AdvancedOrderAC As System.Windows.Forms.ComboBox
End Class
