Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets any method in the class attach to this control's events with a Handles
    ''' clause, and assigning a new instance to the field moves those attachments to it. Friend
    ''' makes the field reachable from other code in the same assembly, not only from this form.
    ''' </summary>
    Friend WithEvents cboStopLimit_AdvancedConditionCompare As System.Windows.Forms.ComboBox
    Friend WithEvents VScrollBarStopLimit_AdvancedConditionPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents cboStopLimit_AdvancedConditionPriceType As System.Windows.Forms.ComboBox
    Friend WithEvents cboStopLimit_AdvancedOrderBuySell As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_BasicConditionContract As System.Windows.Forms.Label
    Friend WithEvents txtStopLimit_BasicConditionContract As System.Windows.Forms.TextBox
    Friend WithEvents btnStopLimit_BasicConditionSearchContract As System.Windows.Forms.Button
    ''' <summary>
    ''' The price text box and the scroll bar declared after it are separate controls, so nothing in
    ''' these declarations keeps their values in step. Any link between them has to be made by event
    ''' handlers.
    ''' </summary>
    Friend WithEvents txtStopLimit_BasicConditionPrice As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_BasicConditionPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents lblStopLimit_BasicConditionPrice As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_BasicConditionType As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_BasicConditionType As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_BasicOrderAC As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_BasicOrderAC As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_BasicOrderMarkup As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_BasicOrderQuantity As System.Windows.Forms.Label
    ''' <summary>
    ''' Markup, quantity and response time each have a text box and a VScrollBar declared as
    ''' separate fields, so renaming one of a pair does not rename the other.
    ''' </summary>
    Friend WithEvents VScrollBarStopLimit_BasicOrderMarkup As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_BasicOrderMarkup As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_BasicOrderQuantity As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_BasicOrderQuantity As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_BasicOrderResponseTime As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_BasicOrderResponseTime As System.Windows.Forms.TextBox
    Friend WithEvents lblStopLimit_BasicOrderResponseTime As System.Windows.Forms.Label
    Friend WithEvents btnStopLimit_BasicAdd As System.Windows.Forms.Button
    Friend WithEvents btnStopLimit_BasicOrderSearchAC As System.Windows.Forms.Button
    Friend WithEvents btnStopLimit_AdvancedOrderSearchAC As System.Windows.Forms.Button
    Friend WithEvents VScrollBarStopLimit_AdvancedOrderResponseTime As System.Windows.Forms.VScrollBar
    Friend WithEvents btnStopLimit_AdvancedConditionSearchContract As System.Windows.Forms.Button
    Friend WithEvents btnStopLimit_AdvancedOrderSearchContract As System.Windows.Forms.Button
    Friend WithEvents lblStopLimit_AdvancedOrderPrice As System.Windows.Forms.Label
    Friend WithEvents txtStopLimit_AdvancedOrderPrice As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_AdvancedOrderPrice As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' The grid is an ActiveX control hosted through the AxVSFlex7N interop wrapper. Its events and
    ''' properties are reached through that wrapper type.
    ''' </summary>
    Friend WithEvents fgBidAndAskTitle As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lblStopLimitWarning As System.Windows.Forms.Label
#End Region
End Class
