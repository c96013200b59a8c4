<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeStopLimitOrder
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnStopLimit_AdvancedAmend As System.Windows.Forms.Button
    Friend WithEvents btnStopLimit_AdvancedRemove As System.Windows.Forms.Button
    Friend WithEvents btnStopLimit_AdvancedClose As System.Windows.Forms.Button
    Friend WithEvents gpBoxStopLimit_AdvancedOrder As System.Windows.Forms.GroupBox
    Friend WithEvents txtStopLimit_AdvancedOrderAC As System.Windows.Forms.TextBox
    Friend WithEvents txtStopLimit_AdvancedOrderContract As System.Windows.Forms.TextBox
    Friend WithEvents lblStopLimit_AdvancedOrderContract As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_AdvancedOrderBuySell As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_AdvancedOrderBuySell As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderResponseTime As System.Windows.Forms.Label
    Friend WithEvents VScrollBarStopLimit_AdvancedOrderResponseTime As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_AdvancedOrderResponseTime As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_AdvancedOrderQuantity As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_AdvancedOrderQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblStopLimit_AdvancedOrderQuantity As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderPrice As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedOrderAC As System.Windows.Forms.Label
    Friend WithEvents gpBoxStopLimit_AdvancedCondition As System.Windows.Forms.GroupBox
    Friend WithEvents lblStopLimit_AdvancedConditionOCO As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_AdvancedConditionPriceType As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_AdvancedConditionPriceType As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_AdvancedConditionCompare As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_AdvancedConditionCompare As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_AdvancedConditionPrice As System.Windows.Forms.Label
    Friend WithEvents VScrollBarStopLimit_AdvancedConditionPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_AdvancedConditionPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtStopLimit_AdvancedConditionContract As System.Windows.Forms.TextBox
    Friend WithEvents lblStopLimit_AdvancedConditionContract As System.Windows.Forms.Label
    Friend WithEvents btnStopLimit_AdvancedSend As System.Windows.Forms.Button
    Friend WithEvents lblStopLimit_AdvancedConditionOCODetails As System.Windows.Forms.Label
    Friend WithEvents VScrollBarStopLimit_AdvancedOrderPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_AdvancedOrderPrice As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChangeStopLimitOrder))
        Me.btnStopLimit_AdvancedAmend = New System.Windows.Forms.Button()
        Me.btnStopLimit_AdvancedRemove = New System.Windows.Forms.Button()
        Me.btnStopLimit_AdvancedClose = New System.Windows.Forms.Button()
        Me.gpBoxStopLimit_AdvancedOrder = New System.Windows.Forms.GroupBox()
        Me.txtStopLimit_AdvancedOrderAC = New System.Windows.Forms.TextBox()
        Me.txtStopLimit_AdvancedOrderContract = New System.Windows.Forms.TextBox()
        Me.lblStopLimit_AdvancedOrderContract = New System.Windows.Forms.Label()
        Me.cboStopLimit_AdvancedOrderBuySell = New System.Windows.Forms.ComboBox()
        Me.lblStopLimit_AdvancedOrderBuySell = New System.Windows.Forms.Label()
        Me.lblStopLimit_AdvancedOrderResponseTime = New System.Windows.Forms.Label()
        Me.VScrollBarStopLimit_AdvancedOrderResponseTime = New System.Windows.Forms.VScrollBar()
        Me.txtStopLimit_AdvancedOrderResponseTime = New System.Windows.Forms.TextBox()
        Me.VScrollBarStopLimit_AdvancedOrderQuantity = New System.Windows.Forms.VScrollBar()
        Me.txtStopLimit_AdvancedOrderQuantity = New System.Windows.Forms.TextBox()
        Me.VScrollBarStopLimit_AdvancedOrderPrice = New System.Windows.Forms.VScrollBar()
        Me.txtStopLimit_AdvancedOrderPrice = New System.Windows.Forms.TextBox()
        Me.lblStopLimit_AdvancedOrderQuantity = New System.Windows.Forms.Label()
        Me.lblStopLimit_AdvancedOrderPrice = New System.Windows.Forms.Label()
        Me.lblStopLimit_AdvancedOrderAC = New System.Windows.Forms.Label()
        Me.gpBoxStopLimit_AdvancedCondition = New System.Windows.Forms.GroupBox()
        Me.lblStopLimit_AdvancedConditionOCODetails = New System.Windows.Forms.Label()
        Me.lblStopLimit_AdvancedConditionOCO = New System.Windows.Forms.Label()
        Me.cboStopLimit_AdvancedConditionPriceType = New System.Windows.Forms.ComboBox()
        Me.lblStopLimit_AdvancedConditionPriceType = New System.Windows.Forms.Label()
        Me.cboStopLimit_AdvancedConditionCompare = New System.Windows.Forms.ComboBox()
        Me.lblStopLimit_AdvancedConditionCompare = New System.Windows.Forms.Label()
        Me.lblStopLimit_AdvancedConditionPrice = New System.Windows.Forms.Label()
        Me.VScrollBarStopLimit_AdvancedConditionPrice = New System.Windows.Forms.VScrollBar()
        Me.txtStopLimit_AdvancedConditionPrice = New System.Windows.Forms.TextBox()
        Me.txtStopLimit_AdvancedConditionContract = New System.Windows.Forms.TextBox()
        Me.lblStopLimit_AdvancedConditionContract = New System.Windows.Forms.Label()
        Me.btnStopLimit_AdvancedSend = New System.Windows.Forms.Button()
        Me.gpBoxStopLimit_AdvancedOrder.SuspendLayout()
        Me.gpBoxStopLimit_AdvancedCondition.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStopLimit_AdvancedAmend
        '
        Me.btnStopLimit_AdvancedAmend.Location = New System.Drawing.Point(560, 107)
        Me.btnStopLimit_AdvancedAmend.Name = "btnStopLimit_AdvancedAmend"
        Me.btnStopLimit_AdvancedAmend.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_AdvancedAmend.TabIndex = 18
        Me.btnStopLimit_AdvancedAmend.Text = "Amend"
        '
        'btnStopLimit_AdvancedRemove
        '
        Me.btnStopLimit_AdvancedRemove.Location = New System.Drawing.Point(560, 139)
        Me.btnStopLimit_AdvancedRemove.Name = "btnStopLimit_AdvancedRemove"
        Me.btnStopLimit_AdvancedRemove.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_AdvancedRemove.TabIndex = 17
        Me.btnStopLimit_AdvancedRemove.Text = "Remove"
        '
        'btnStopLimit_AdvancedClose
        '
        Me.btnStopLimit_AdvancedClose.Location = New System.Drawing.Point(560, 171)
        Me.btnStopLimit_AdvancedClose.Name = "btnStopLimit_AdvancedClose"
        Me.btnStopLimit_AdvancedClose.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_AdvancedClose.TabIndex = 16
        Me.btnStopLimit_AdvancedClose.Text = "Close"
        '
        'gpBoxStopLimit_AdvancedOrder
        '
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderAC)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderContract)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderContract)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.cboStopLimit_AdvancedOrderBuySell)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderBuySell)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderResponseTime)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.VScrollBarStopLimit_AdvancedOrderResponseTime)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderResponseTime)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.VScrollBarStopLimit_AdvancedOrderQuantity)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderQuantity)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.VScrollBarStopLimit_AdvancedOrderPrice)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderPrice)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderQuantity)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderPrice)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderAC)
        Me.gpBoxStopLimit_AdvancedOrder.Location = New System.Drawing.Point(280, 3)
        Me.gpBoxStopLimit_AdvancedOrder.Name = "gpBoxStopLimit_AdvancedOrder"
        Me.gpBoxStopLimit_AdvancedOrder.Size = New System.Drawing.Size(272, 192)
        Me.gpBoxStopLimit_AdvancedOrder.TabIndex = 15
        Me.gpBoxStopLimit_AdvancedOrder.TabStop = False
        Me.gpBoxStopLimit_AdvancedOrder.Text = "Order"
        '
        'txtStopLimit_AdvancedOrderAC
        '
        Me.txtStopLimit_AdvancedOrderAC.Location = New System.Drawing.Point(152, 20)
        Me.txtStopLimit_AdvancedOrderAC.Name = "txtStopLimit_AdvancedOrderAC"
        Me.txtStopLimit_AdvancedOrderAC.ReadOnly = True
        Me.txtStopLimit_AdvancedOrderAC.Size = New System.Drawing.Size(116, 20)
        Me.txtStopLimit_AdvancedOrderAC.TabIndex = 53
        Me.txtStopLimit_AdvancedOrderAC.Text = ""
        '
        'txtStopLimit_AdvancedOrderContract
        '
        Me.txtStopLimit_AdvancedOrderContract.Location = New System.Drawing.Point(152, 48)
        Me.txtStopLimit_AdvancedOrderContract.Name = "txtStopLimit_AdvancedOrderContract"
        Me.txtStopLimit_AdvancedOrderContract.ReadOnly = True
        Me.txtStopLimit_AdvancedOrderContract.Size = New System.Drawing.Size(116, 20)
        Me.txtStopLimit_AdvancedOrderContract.TabIndex = 20
        Me.txtStopLimit_AdvancedOrderContract.Text = ""
        '
        'lblStopLimit_AdvancedOrderContract
        '
        Me.lblStopLimit_AdvancedOrderContract.Location = New System.Drawing.Point(14, 52)
        Me.lblStopLimit_AdvancedOrderContract.Name = "lblStopLimit_AdvancedOrderContract"
        Me.lblStopLimit_AdvancedOrderContract.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedOrderContract.TabIndex = 52
        Me.lblStopLimit_AdvancedOrderContract.Text = "Contract"
        '
        'cboStopLimit_AdvancedOrderBuySell
        '
        Me.cboStopLimit_AdvancedOrderBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_AdvancedOrderBuySell.Location = New System.Drawing.Point(152, 132)
        Me.cboStopLimit_AdvancedOrderBuySell.Name = "cboStopLimit_AdvancedOrderBuySell"
        Me.cboStopLimit_AdvancedOrderBuySell.Size = New System.Drawing.Size(116, 21)
        Me.cboStopLimit_AdvancedOrderBuySell.TabIndex = 6
        '
        'lblStopLimit_AdvancedOrderBuySell
        '
        Me.lblStopLimit_AdvancedOrderBuySell.Location = New System.Drawing.Point(16, 136)
        Me.lblStopLimit_AdvancedOrderBuySell.Name = "lblStopLimit_AdvancedOrderBuySell"
        Me.lblStopLimit_AdvancedOrderBuySell.Size = New System.Drawing.Size(132, 16)
        Me.lblStopLimit_AdvancedOrderBuySell.TabIndex = 50
        Me.lblStopLimit_AdvancedOrderBuySell.Text = "Buy / Sell"
        '
        'lblStopLimit_AdvancedOrderResponseTime
        '
        Me.lblStopLimit_AdvancedOrderResponseTime.Location = New System.Drawing.Point(16, 164)
        Me.lblStopLimit_AdvancedOrderResponseTime.Name = "lblStopLimit_AdvancedOrderResponseTime"
        Me.lblStopLimit_AdvancedOrderResponseTime.Size = New System.Drawing.Size(132, 16)
        Me.lblStopLimit_AdvancedOrderResponseTime.TabIndex = 46
        Me.lblStopLimit_AdvancedOrderResponseTime.Text = "Response Time"
        '
        'VScrollBarStopLimit_AdvancedOrderResponseTime
        '
        Me.VScrollBarStopLimit_AdvancedOrderResponseTime.Location = New System.Drawing.Point(248, 156)
        Me.VScrollBarStopLimit_AdvancedOrderResponseTime.Name = "VScrollBarStopLimit_AdvancedOrderResponseTime"
        Me.VScrollBarStopLimit_AdvancedOrderResponseTime.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_AdvancedOrderResponseTime.TabIndex = 45
        '
        'txtStopLimit_AdvancedOrderResponseTime
        '
        Me.txtStopLimit_AdvancedOrderResponseTime.Location = New System.Drawing.Point(152, 160)
        Me.txtStopLimit_AdvancedOrderResponseTime.Name = "txtStopLimit_AdvancedOrderResponseTime"
        Me.txtStopLimit_AdvancedOrderResponseTime.Size = New System.Drawing.Size(92, 20)
        Me.txtStopLimit_AdvancedOrderResponseTime.TabIndex = 4
        Me.txtStopLimit_AdvancedOrderResponseTime.Text = ""
        '
        'VScrollBarStopLimit_AdvancedOrderQuantity
        '
        Me.VScrollBarStopLimit_AdvancedOrderQuantity.Location = New System.Drawing.Point(248, 104)
        Me.VScrollBarStopLimit_AdvancedOrderQuantity.Name = "VScrollBarStopLimit_AdvancedOrderQuantity"
        Me.VScrollBarStopLimit_AdvancedOrderQuantity.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_AdvancedOrderQuantity.TabIndex = 43
        '
        'txtStopLimit_AdvancedOrderQuantity
        '
        Me.txtStopLimit_AdvancedOrderQuantity.Location = New System.Drawing.Point(152, 104)
        Me.txtStopLimit_AdvancedOrderQuantity.Name = "txtStopLimit_AdvancedOrderQuantity"
        Me.txtStopLimit_AdvancedOrderQuantity.Size = New System.Drawing.Size(92, 20)
        Me.txtStopLimit_AdvancedOrderQuantity.TabIndex = 2
        Me.txtStopLimit_AdvancedOrderQuantity.Text = ""
        '
        'VScrollBarStopLimit_AdvancedOrderPrice
        '
        Me.VScrollBarStopLimit_AdvancedOrderPrice.Location = New System.Drawing.Point(248, 76)
        Me.VScrollBarStopLimit_AdvancedOrderPrice.Name = "VScrollBarStopLimit_AdvancedOrderPrice"
        Me.VScrollBarStopLimit_AdvancedOrderPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_AdvancedOrderPrice.TabIndex = 41
        '
        'txtStopLimit_AdvancedOrderPrice
        '
        Me.txtStopLimit_AdvancedOrderPrice.Location = New System.Drawing.Point(152, 76)
        Me.txtStopLimit_AdvancedOrderPrice.Name = "txtStopLimit_AdvancedOrderPrice"
        Me.txtStopLimit_AdvancedOrderPrice.Size = New System.Drawing.Size(92, 20)
        Me.txtStopLimit_AdvancedOrderPrice.TabIndex = 1
        Me.txtStopLimit_AdvancedOrderPrice.Text = ""
        '
        'lblStopLimit_AdvancedOrderQuantity
        '
        Me.lblStopLimit_AdvancedOrderQuantity.Location = New System.Drawing.Point(16, 108)
        Me.lblStopLimit_AdvancedOrderQuantity.Name = "lblStopLimit_AdvancedOrderQuantity"
        Me.lblStopLimit_AdvancedOrderQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedOrderQuantity.TabIndex = 39
        Me.lblStopLimit_AdvancedOrderQuantity.Text = "Quantity"
        '
        'lblStopLimit_AdvancedOrderPrice
        '
        Me.lblStopLimit_AdvancedOrderPrice.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_AdvancedOrderPrice.Name = "lblStopLimit_AdvancedOrderPrice"
        Me.lblStopLimit_AdvancedOrderPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedOrderPrice.TabIndex = 38
        Me.lblStopLimit_AdvancedOrderPrice.Text = "Price"
        '
        'lblStopLimit_AdvancedOrderAC
        '
        Me.lblStopLimit_AdvancedOrderAC.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_AdvancedOrderAC.Name = "lblStopLimit_AdvancedOrderAC"
        Me.lblStopLimit_AdvancedOrderAC.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_AdvancedOrderAC.TabIndex = 1
        Me.lblStopLimit_AdvancedOrderAC.Text = "A/C"
        '
        'gpBoxStopLimit_AdvancedCondition
        '
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionOCODetails)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionOCO)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.cboStopLimit_AdvancedConditionPriceType)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionPriceType)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.cboStopLimit_AdvancedConditionCompare)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionCompare)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionPrice)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.VScrollBarStopLimit_AdvancedConditionPrice)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.txtStopLimit_AdvancedConditionPrice)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.txtStopLimit_AdvancedConditionContract)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionContract)
        Me.gpBoxStopLimit_AdvancedCondition.Location = New System.Drawing.Point(8, 3)
        Me.gpBoxStopLimit_AdvancedCondition.Name = "gpBoxStopLimit_AdvancedCondition"
        Me.gpBoxStopLimit_AdvancedCondition.Size = New System.Drawing.Size(232, 192)
        Me.gpBoxStopLimit_AdvancedCondition.TabIndex = 14
        Me.gpBoxStopLimit_AdvancedCondition.TabStop = False
        Me.gpBoxStopLimit_AdvancedCondition.Text = "Condition"
        '
        'lblStopLimit_AdvancedConditionOCODetails
        '
        Me.lblStopLimit_AdvancedConditionOCODetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStopLimit_AdvancedConditionOCODetails.Location = New System.Drawing.Point(116, 136)
        Me.lblStopLimit_AdvancedConditionOCODetails.Name = "lblStopLimit_AdvancedConditionOCODetails"
        Me.lblStopLimit_AdvancedConditionOCODetails.Size = New System.Drawing.Size(48, 16)
        Me.lblStopLimit_AdvancedConditionOCODetails.TabIndex = 10
        Me.lblStopLimit_AdvancedConditionOCODetails.Text = "Y"
        Me.lblStopLimit_AdvancedConditionOCODetails.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStopLimit_AdvancedConditionOCO
        '
        Me.lblStopLimit_AdvancedConditionOCO.Location = New System.Drawing.Point(16, 136)
        Me.lblStopLimit_AdvancedConditionOCO.Name = "lblStopLimit_AdvancedConditionOCO"
        Me.lblStopLimit_AdvancedConditionOCO.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedConditionOCO.TabIndex = 9
        Me.lblStopLimit_AdvancedConditionOCO.Text = "OCO"
        '
        'cboStopLimit_AdvancedConditionPriceType
        '
        Me.cboStopLimit_AdvancedConditionPriceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_AdvancedConditionPriceType.Location = New System.Drawing.Point(96, 48)
        Me.cboStopLimit_AdvancedConditionPriceType.Name = "cboStopLimit_AdvancedConditionPriceType"
        Me.cboStopLimit_AdvancedConditionPriceType.Size = New System.Drawing.Size(120, 21)
        Me.cboStopLimit_AdvancedConditionPriceType.TabIndex = 1
        '
        'lblStopLimit_AdvancedConditionPriceType
        '
        Me.lblStopLimit_AdvancedConditionPriceType.Location = New System.Drawing.Point(16, 52)
        Me.lblStopLimit_AdvancedConditionPriceType.Name = "lblStopLimit_AdvancedConditionPriceType"
        Me.lblStopLimit_AdvancedConditionPriceType.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedConditionPriceType.TabIndex = 8
        Me.lblStopLimit_AdvancedConditionPriceType.Text = "B / A / L"
        '
        'cboStopLimit_AdvancedConditionCompare
        '
        Me.cboStopLimit_AdvancedConditionCompare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_AdvancedConditionCompare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStopLimit_AdvancedConditionCompare.Location = New System.Drawing.Point(96, 76)
        Me.cboStopLimit_AdvancedConditionCompare.Name = "cboStopLimit_AdvancedConditionCompare"
        Me.cboStopLimit_AdvancedConditionCompare.Size = New System.Drawing.Size(120, 24)
        Me.cboStopLimit_AdvancedConditionCompare.TabIndex = 2
        '
        'lblStopLimit_AdvancedConditionCompare
        '
        Me.lblStopLimit_AdvancedConditionCompare.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_AdvancedConditionCompare.Name = "lblStopLimit_AdvancedConditionCompare"
        Me.lblStopLimit_AdvancedConditionCompare.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedConditionCompare.TabIndex = 6
        Me.lblStopLimit_AdvancedConditionCompare.Text = "Compare"
        '
        'lblStopLimit_AdvancedConditionPrice
        '
        Me.lblStopLimit_AdvancedConditionPrice.Location = New System.Drawing.Point(16, 108)
        Me.lblStopLimit_AdvancedConditionPrice.Name = "lblStopLimit_AdvancedConditionPrice"
        Me.lblStopLimit_AdvancedConditionPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedConditionPrice.TabIndex = 5
        Me.lblStopLimit_AdvancedConditionPrice.Text = "Target Price"
        '
        'VScrollBarStopLimit_AdvancedConditionPrice
        '
        Me.VScrollBarStopLimit_AdvancedConditionPrice.Location = New System.Drawing.Point(196, 104)
        Me.VScrollBarStopLimit_AdvancedConditionPrice.Name = "VScrollBarStopLimit_AdvancedConditionPrice"
        Me.VScrollBarStopLimit_AdvancedConditionPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_AdvancedConditionPrice.TabIndex = 4
        '
        'txtStopLimit_AdvancedConditionPrice
        '
        Me.txtStopLimit_AdvancedConditionPrice.Location = New System.Drawing.Point(96, 104)
        Me.txtStopLimit_AdvancedConditionPrice.Name = "txtStopLimit_AdvancedConditionPrice"
        Me.txtStopLimit_AdvancedConditionPrice.Size = New System.Drawing.Size(96, 20)
        Me.txtStopLimit_AdvancedConditionPrice.TabIndex = 3
        Me.txtStopLimit_AdvancedConditionPrice.Text = ""
        '
        'txtStopLimit_AdvancedConditionContract
        '
        Me.txtStopLimit_AdvancedConditionContract.Location = New System.Drawing.Point(96, 20)
        Me.txtStopLimit_AdvancedConditionContract.Name = "txtStopLimit_AdvancedConditionContract"
        Me.txtStopLimit_AdvancedConditionContract.ReadOnly = True
        Me.txtStopLimit_AdvancedConditionContract.Size = New System.Drawing.Size(120, 20)
        Me.txtStopLimit_AdvancedConditionContract.TabIndex = 10
        Me.txtStopLimit_AdvancedConditionContract.Text = ""
        '
        'lblStopLimit_AdvancedConditionContract
        '
        Me.lblStopLimit_AdvancedConditionContract.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_AdvancedConditionContract.Name = "lblStopLimit_AdvancedConditionContract"
        Me.lblStopLimit_AdvancedConditionContract.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_AdvancedConditionContract.TabIndex = 0
        Me.lblStopLimit_AdvancedConditionContract.Text = "Contract"
        '
        'btnStopLimit_AdvancedSend
        '
        Me.btnStopLimit_AdvancedSend.Location = New System.Drawing.Point(560, 27)
        Me.btnStopLimit_AdvancedSend.Name = "btnStopLimit_AdvancedSend"
        Me.btnStopLimit_AdvancedSend.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_AdvancedSend.TabIndex = 19
        Me.btnStopLimit_AdvancedSend.Text = "Send"
        '
        'frmChangeStopLimitOrder
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 199)
        Me.Controls.Add(Me.btnStopLimit_AdvancedSend)
        Me.Controls.Add(Me.btnStopLimit_AdvancedAmend)
        Me.Controls.Add(Me.btnStopLimit_AdvancedRemove)
        Me.Controls.Add(Me.btnStopLimit_AdvancedClose)
        Me.Controls.Add(Me.gpBoxStopLimit_AdvancedOrder)
        Me.Controls.Add(Me.gpBoxStopLimit_AdvancedCondition)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeStopLimitOrder"
        Me.Text = "Change Stop Limit"
        Me.gpBoxStopLimit_AdvancedOrder.ResumeLayout(False)
        Me.gpBoxStopLimit_AdvancedCondition.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
