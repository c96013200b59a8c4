Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        '
        'lblStopLimit_AdvancedOrderPrice
        '
        Me.lblStopLimit_AdvancedOrderPrice.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_AdvancedOrderPrice.Name = "lblStopLimit_AdvancedOrderPrice"
        Me.lblStopLimit_AdvancedOrderPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedOrderPrice.TabIndex = 38
        Me.lblStopLimit_AdvancedOrderPrice.Text = "Price"
        '
        'cboStopLimit_AdvancedOrderAC
        '
        Me.cboStopLimit_AdvancedOrderAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStopLimit_AdvancedOrderAC.Location = New System.Drawing.Point(152, 20)
        Me.cboStopLimit_AdvancedOrderAC.Name = "cboStopLimit_AdvancedOrderAC"
        Me.cboStopLimit_AdvancedOrderAC.Size = New System.Drawing.Size(92, 23)
        Me.cboStopLimit_AdvancedOrderAC.TabIndex = 5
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
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.cboStopLimit_AdvancedConditionPriceType)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionPriceType)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.cboStopLimit_AdvancedConditionCompare)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionCompare)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionPrice)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.VScrollBarStopLimit_AdvancedConditionPrice)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.txtStopLimit_AdvancedConditionPrice)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.btnStopLimit_AdvancedConditionSearchContract)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.txtStopLimit_AdvancedConditionContract)
        Me.gpBoxStopLimit_AdvancedCondition.Controls.Add(Me.lblStopLimit_AdvancedConditionContract)
        Me.gpBoxStopLimit_AdvancedCondition.Location = New System.Drawing.Point(8, 0)
        Me.gpBoxStopLimit_AdvancedCondition.Name = "gpBoxStopLimit_AdvancedCondition"
        Me.gpBoxStopLimit_AdvancedCondition.Size = New System.Drawing.Size(232, 192)
        Me.gpBoxStopLimit_AdvancedCondition.TabIndex = 0
        Me.gpBoxStopLimit_AdvancedCondition.TabStop = False
        Me.gpBoxStopLimit_AdvancedCondition.Text = "Condition"
        '
        'cboStopLimit_AdvancedConditionPriceType
        '
        Me.cboStopLimit_AdvancedConditionPriceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_AdvancedConditionPriceType.Location = New System.Drawing.Point(96, 48)
        Me.cboStopLimit_AdvancedConditionPriceType.Name = "cboStopLimit_AdvancedConditionPriceType"
        Me.cboStopLimit_AdvancedConditionPriceType.Size = New System.Drawing.Size(120, 23)
        Me.cboStopLimit_AdvancedConditionPriceType.TabIndex = 2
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
        Me.cboStopLimit_AdvancedConditionCompare.TabIndex = 3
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
        Me.txtStopLimit_AdvancedConditionPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_AdvancedConditionPrice.TabIndex = 4
        Me.txtStopLimit_AdvancedConditionPrice.Text = ""
        '
        'btnStopLimit_AdvancedConditionSearchContract
        '
        Me.btnStopLimit_AdvancedConditionSearchContract.Location = New System.Drawing.Point(192, 20)
        Me.btnStopLimit_AdvancedConditionSearchContract.Name = "btnStopLimit_AdvancedConditionSearchContract"
        Me.btnStopLimit_AdvancedConditionSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_AdvancedConditionSearchContract.TabIndex = 12
        Me.btnStopLimit_AdvancedConditionSearchContract.Text = "S"
        '
        'txtStopLimit_AdvancedConditionContract
        '
        Me.txtStopLimit_AdvancedConditionContract.Location = New System.Drawing.Point(96, 20)
        Me.txtStopLimit_AdvancedConditionContract.Name = "txtStopLimit_AdvancedConditionContract"
        Me.txtStopLimit_AdvancedConditionContract.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_AdvancedConditionContract.TabIndex = 1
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
        'panelStopLimit_Server
        '
        Me.panelStopLimit_Server.Controls.Add(Me.Label6)
        Me.panelStopLimit_Server.Controls.Add(Me.btnStopLimit_ServerAdd)
        Me.panelStopLimit_Server.Controls.Add(Me.gpBoxStopLimit_ServerOrder)
        Me.panelStopLimit_Server.Controls.Add(Me.gpBoxStopLimit_ServerCondition)
        Me.panelStopLimit_Server.Location = New System.Drawing.Point(16, 148)
        Me.panelStopLimit_Server.Name = "panelStopLimit_Server"
        Me.panelStopLimit_Server.Size = New System.Drawing.Size(624, 200)
        Me.panelStopLimit_Server.TabIndex = 61
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(104, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 32)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Server Advanced"
        Me.Label6.Visible = False
        '
        'btnStopLimit_ServerAdd
        '
        Me.btnStopLimit_ServerAdd.Location = New System.Drawing.Point(560, 168)
        Me.btnStopLimit_ServerAdd.Name = "btnStopLimit_ServerAdd"
        Me.btnStopLimit_ServerAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_ServerAdd.TabIndex = 11
        Me.btnStopLimit_ServerAdd.Text = "Add"
        '
        'gpBoxStopLimit_ServerOrder
        '
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.VScrollBarStopLimit_ServerOrderPrice)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.txtStopLimit_ServerOrderPrice)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.btnStopLimit_ServerOrderSearchContract)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.txtStopLimit_ServerOrderContract)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.lblStopLimit_ServerOrderContract)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.cboStopLimit_ServerOrderBuySell)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.lblStopLimit_ServerOrderBuySell)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.btnStopLimit_ServerOrderSearchAC)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.VScrollBarStopLimit_ServerOrderQuantity)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.txtStopLimit_ServerOrderQuantity)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.lblStopLimit_ServerOrderQuantity)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.lblStopLimit_ServerOrderPrice)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.cboStopLimit_ServerOrderAC)
        Me.gpBoxStopLimit_ServerOrder.Controls.Add(Me.lblStopLimit_ServerOrderAC)
        Me.gpBoxStopLimit_ServerOrder.Location = New System.Drawing.Point(280, 0)
        Me.gpBoxStopLimit_ServerOrder.Name = "gpBoxStopLimit_ServerOrder"
        Me.gpBoxStopLimit_ServerOrder.Size = New System.Drawing.Size(272, 192)
        Me.gpBoxStopLimit_ServerOrder.TabIndex = 1
        Me.gpBoxStopLimit_ServerOrder.TabStop = False
        Me.gpBoxStopLimit_ServerOrder.Text = "Order"
        '
        'VScrollBarStopLimit_ServerOrderPrice
        '
        Me.VScrollBarStopLimit_ServerOrderPrice.Location = New System.Drawing.Point(248, 74)
        Me.VScrollBarStopLimit_ServerOrderPrice.Name = "VScrollBarStopLimit_ServerOrderPrice"
        Me.VScrollBarStopLimit_ServerOrderPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_ServerOrderPrice.TabIndex = 54
        '
        'txtStopLimit_ServerOrderPrice
        '
        Me.txtStopLimit_ServerOrderPrice.Location = New System.Drawing.Point(152, 76)
        Me.txtStopLimit_ServerOrderPrice.Name = "txtStopLimit_ServerOrderPrice"
        Me.txtStopLimit_ServerOrderPrice.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_ServerOrderPrice.TabIndex = 7
        Me.txtStopLimit_ServerOrderPrice.Text = ""
        '
        'btnStopLimit_ServerOrderSearchContract
        '
        Me.btnStopLimit_ServerOrderSearchContract.Location = New System.Drawing.Point(244, 48)
        Me.btnStopLimit_ServerOrderSearchContract.Name = "btnStopLimit_ServerOrderSearchContract"
        Me.btnStopLimit_ServerOrderSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_ServerOrderSearchContract.TabIndex = 14
        Me.btnStopLimit_ServerOrderSearchContract.Text = "S"
        '
        'txtStopLimit_ServerOrderContract
        '
        Me.txtStopLimit_ServerOrderContract.Location = New System.Drawing.Point(152, 48)
        Me.txtStopLimit_ServerOrderContract.Name = "txtStopLimit_ServerOrderContract"
        Me.txtStopLimit_ServerOrderContract.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_ServerOrderContract.TabIndex = 6
        Me.txtStopLimit_ServerOrderContract.Text = ""
        '
        'lblStopLimit_ServerOrderContract
        '
        Me.lblStopLimit_ServerOrderContract.Location = New System.Drawing.Point(14, 52)
        Me.lblStopLimit_ServerOrderContract.Name = "lblStopLimit_ServerOrderContract"
        Me.lblStopLimit_ServerOrderContract.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerOrderContract.TabIndex = 52
        Me.lblStopLimit_ServerOrderContract.Text = "Contract"
        '
        'cboStopLimit_ServerOrderBuySell
        '
        Me.cboStopLimit_ServerOrderBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_ServerOrderBuySell.Location = New System.Drawing.Point(152, 132)
        Me.cboStopLimit_ServerOrderBuySell.Name = "cboStopLimit_ServerOrderBuySell"
        Me.cboStopLimit_ServerOrderBuySell.Size = New System.Drawing.Size(116, 23)
        Me.cboStopLimit_ServerOrderBuySell.TabIndex = 9
        '
        'lblStopLimit_ServerOrderBuySell
        '
        Me.lblStopLimit_ServerOrderBuySell.Location = New System.Drawing.Point(16, 136)
        Me.lblStopLimit_ServerOrderBuySell.Name = "lblStopLimit_ServerOrderBuySell"
        Me.lblStopLimit_ServerOrderBuySell.Size = New System.Drawing.Size(132, 16)
        Me.lblStopLimit_ServerOrderBuySell.TabIndex = 50
        Me.lblStopLimit_ServerOrderBuySell.Text = "Buy / Sell"
        '
        'btnStopLimit_ServerOrderSearchAC
        '
        Me.btnStopLimit_ServerOrderSearchAC.Location = New System.Drawing.Point(244, 20)
        Me.btnStopLimit_ServerOrderSearchAC.Name = "btnStopLimit_ServerOrderSearchAC"
        Me.btnStopLimit_ServerOrderSearchAC.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_ServerOrderSearchAC.TabIndex = 13
        Me.btnStopLimit_ServerOrderSearchAC.Text = "S"
        '
        'VScrollBarStopLimit_ServerOrderQuantity
        '
        Me.VScrollBarStopLimit_ServerOrderQuantity.Location = New System.Drawing.Point(248, 104)
        Me.VScrollBarStopLimit_ServerOrderQuantity.Name = "VScrollBarStopLimit_ServerOrderQuantity"
        Me.VScrollBarStopLimit_ServerOrderQuantity.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_ServerOrderQuantity.TabIndex = 43
        '
        'txtStopLimit_ServerOrderQuantity
        '
        Me.txtStopLimit_ServerOrderQuantity.Location = New System.Drawing.Point(152, 104)
        Me.txtStopLimit_ServerOrderQuantity.Name = "txtStopLimit_ServerOrderQuantity"
        Me.txtStopLimit_ServerOrderQuantity.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_ServerOrderQuantity.TabIndex = 8
        Me.txtStopLimit_ServerOrderQuantity.Text = ""
        '
        'lblStopLimit_ServerOrderQuantity
        '
        Me.lblStopLimit_ServerOrderQuantity.Location = New System.Drawing.Point(16, 108)
        Me.lblStopLimit_ServerOrderQuantity.Name = "lblStopLimit_ServerOrderQuantity"
        Me.lblStopLimit_ServerOrderQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerOrderQuantity.TabIndex = 39
        Me.lblStopLimit_ServerOrderQuantity.Text = "Quantity"
        '
        'lblStopLimit_ServerOrderPrice
        '
        Me.lblStopLimit_ServerOrderPrice.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_ServerOrderPrice.Name = "lblStopLimit_ServerOrderPrice"
        Me.lblStopLimit_ServerOrderPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerOrderPrice.TabIndex = 38
        Me.lblStopLimit_ServerOrderPrice.Text = "Price"
        '
        'cboStopLimit_ServerOrderAC
        '
        Me.cboStopLimit_ServerOrderAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStopLimit_ServerOrderAC.Location = New System.Drawing.Point(152, 20)
        Me.cboStopLimit_ServerOrderAC.Name = "cboStopLimit_ServerOrderAC"
        Me.cboStopLimit_ServerOrderAC.Size = New System.Drawing.Size(92, 23)
        Me.cboStopLimit_ServerOrderAC.TabIndex = 5
        '
        'lblStopLimit_ServerOrderAC
        '
        Me.lblStopLimit_ServerOrderAC.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_ServerOrderAC.Name = "lblStopLimit_ServerOrderAC"
        Me.lblStopLimit_ServerOrderAC.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_ServerOrderAC.TabIndex = 1
        Me.lblStopLimit_ServerOrderAC.Text = "A/C"
        '
        'gpBoxStopLimit_ServerCondition
        '
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.cboStopLimit_ServerConditionPriceType)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.lblStopLimit_ServerConditionPriceType)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.cboStopLimit_ServerConditionCompare)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.lblStopLimit_ServerConditionCompare)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.lblStopLimit_ServerConditionPrice)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.VScrollBarStopLimit_ServerConditionPrice)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.txtStopLimit_ServerConditionPrice)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.btnStopLimit_ServerConditionSearchContract)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.txtStopLimit_ServerConditionContract)
        Me.gpBoxStopLimit_ServerCondition.Controls.Add(Me.lblStopLimit_ServerConditionContract)
        Me.gpBoxStopLimit_ServerCondition.Location = New System.Drawing.Point(8, 0)
        Me.gpBoxStopLimit_ServerCondition.Name = "gpBoxStopLimit_ServerCondition"
        Me.gpBoxStopLimit_ServerCondition.Size = New System.Drawing.Size(232, 192)
        Me.gpBoxStopLimit_ServerCondition.TabIndex = 0
        Me.gpBoxStopLimit_ServerCondition.TabStop = False
        Me.gpBoxStopLimit_ServerCondition.Text = "Condition"
        '
        'cboStopLimit_ServerConditionPriceType
        '
        Me.cboStopLimit_ServerConditionPriceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_ServerConditionPriceType.Location = New System.Drawing.Point(96, 48)
        Me.cboStopLimit_ServerConditionPriceType.Name = "cboStopLimit_ServerConditionPriceType"
        Me.cboStopLimit_ServerConditionPriceType.Size = New System.Drawing.Size(120, 23)
        Me.cboStopLimit_ServerConditionPriceType.TabIndex = 2
        '
        'lblStopLimit_ServerConditionPriceType
        '
        Me.lblStopLimit_ServerConditionPriceType.Location = New System.Drawing.Point(16, 52)
        Me.lblStopLimit_ServerConditionPriceType.Name = "lblStopLimit_ServerConditionPriceType"
        Me.lblStopLimit_ServerConditionPriceType.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerConditionPriceType.TabIndex = 8
        Me.lblStopLimit_ServerConditionPriceType.Text = "B / A / L"
        '
        'cboStopLimit_ServerConditionCompare
        '
        Me.cboStopLimit_ServerConditionCompare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_ServerConditionCompare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStopLimit_ServerConditionCompare.Location = New System.Drawing.Point(96, 76)
        Me.cboStopLimit_ServerConditionCompare.Name = "cboStopLimit_ServerConditionCompare"
        Me.cboStopLimit_ServerConditionCompare.Size = New System.Drawing.Size(120, 24)
        Me.cboStopLimit_ServerConditionCompare.TabIndex = 3
        '
        'lblStopLimit_ServerConditionCompare
        '
        Me.lblStopLimit_ServerConditionCompare.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_ServerConditionCompare.Name = "lblStopLimit_ServerConditionCompare"
        Me.lblStopLimit_ServerConditionCompare.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerConditionCompare.TabIndex = 6
        Me.lblStopLimit_ServerConditionCompare.Text = "Compare"
        '
        'lblStopLimit_ServerConditionPrice
        '
        Me.lblStopLimit_ServerConditionPrice.Location = New System.Drawing.Point(16, 108)
        Me.lblStopLimit_ServerConditionPrice.Name = "lblStopLimit_ServerConditionPrice"
        Me.lblStopLimit_ServerConditionPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerConditionPrice.TabIndex = 5
        Me.lblStopLimit_ServerConditionPrice.Text = "Target Price"
        '
        'VScrollBarStopLimit_ServerConditionPrice
        '
        Me.VScrollBarStopLimit_ServerConditionPrice.Location = New System.Drawing.Point(196, 104)
        Me.VScrollBarStopLimit_ServerConditionPrice.Name = "VScrollBarStopLimit_ServerConditionPrice"
        Me.VScrollBarStopLimit_ServerConditionPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_ServerConditionPrice.TabIndex = 4
        '
        'txtStopLimit_ServerConditionPrice
        '
        Me.txtStopLimit_ServerConditionPrice.Location = New System.Drawing.Point(96, 104)
        Me.txtStopLimit_ServerConditionPrice.Name = "txtStopLimit_ServerConditionPrice"
        Me.txtStopLimit_ServerConditionPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_ServerConditionPrice.TabIndex = 4
        Me.txtStopLimit_ServerConditionPrice.Text = ""
        '
        'btnStopLimit_ServerConditionSearchContract
        '
        Me.btnStopLimit_ServerConditionSearchContract.Location = New System.Drawing.Point(192, 20)
        Me.btnStopLimit_ServerConditionSearchContract.Name = "btnStopLimit_ServerConditionSearchContract"
        Me.btnStopLimit_ServerConditionSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_ServerConditionSearchContract.TabIndex = 12
        Me.btnStopLimit_ServerConditionSearchContract.Text = "S"
        '
        'txtStopLimit_ServerConditionContract
        '
        Me.txtStopLimit_ServerConditionContract.Location = New System.Drawing.Point(96, 20)
        Me.txtStopLimit_ServerConditionContract.Name = "txtStopLimit_ServerConditionContract"
        Me.txtStopLimit_ServerConditionContract.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_ServerConditionContract.TabIndex = 1
        Me.txtStopLimit_ServerConditionContract.Text = ""
        '
        'lblStopLimit_ServerConditionContract
        '
        Me.lblStopLimit_ServerConditionContract.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_ServerConditionContract.Name = "lblStopLimit_ServerConditionContract"
        Me.lblStopLimit_ServerConditionContract.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_ServerConditionContract.TabIndex = 0
        Me.lblStopLimit_ServerConditionContract.Text = "Contract"
        '
        'panelStopLimit_Basic
        '
        Me.panelStopLimit_Basic.Controls.Add(Me.Label4)
        Me.panelStopLimit_Basic.Controls.Add(Me.btnStopLimit_BasicAdd)
        Me.panelStopLimit_Basic.Controls.Add(Me.gpBoxStopLimit_BasicOrder)
        Me.panelStopLimit_Basic.Controls.Add(Me.gpBoxStopLimit_BasicCondition)
        Me.panelStopLimit_Basic.Location = New System.Drawing.Point(8, 72)
        Me.panelStopLimit_Basic.Name = "panelStopLimit_Basic"
        Me.panelStopLimit_Basic.Size = New System.Drawing.Size(624, 200)
        Me.panelStopLimit_Basic.TabIndex = 44
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(224, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 32)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Basic"
        Me.Label4.Visible = False
        '
        'btnStopLimit_BasicAdd
        '
        Me.btnStopLimit_BasicAdd.Location = New System.Drawing.Point(560, 168)
        Me.btnStopLimit_BasicAdd.Name = "btnStopLimit_BasicAdd"
        Me.btnStopLimit_BasicAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_BasicAdd.TabIndex = 8
        Me.btnStopLimit_BasicAdd.Text = "Add"
        '
        'gpBoxStopLimit_BasicOrder
        '
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.btnStopLimit_BasicOrderSearchAC)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.lblStopLimit_BasicOrderResponseTime)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.VScrollBarStopLimit_BasicOrderResponseTime)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.txtStopLimit_BasicOrderResponseTime)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.VScrollBarStopLimit_BasicOrderQuantity)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.txtStopLimit_BasicOrderQuantity)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.VScrollBarStopLimit_BasicOrderMarkup)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.txtStopLimit_BasicOrderMarkup)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.lblStopLimit_BasicOrderQuantity)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.lblStopLimit_BasicOrderMarkup)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.cboStopLimit_BasicOrderAC)
        Me.gpBoxStopLimit_BasicOrder.Controls.Add(Me.lblStopLimit_BasicOrderAC)
        Me.gpBoxStopLimit_BasicOrder.Location = New System.Drawing.Point(280, 0)
        Me.gpBoxStopLimit_BasicOrder.Name = "gpBoxStopLimit_BasicOrder"
        Me.gpBoxStopLimit_BasicOrder.Size = New System.Drawing.Size(272, 192)
        Me.gpBoxStopLimit_BasicOrder.TabIndex = 1
        Me.gpBoxStopLimit_BasicOrder.TabStop = False
        Me.gpBoxStopLimit_BasicOrder.Text = "Order"
        '
        'btnStopLimit_BasicOrderSearchAC
        '
        Me.btnStopLimit_BasicOrderSearchAC.Location = New System.Drawing.Point(244, 20)
        Me.btnStopLimit_BasicOrderSearchAC.Name = "btnStopLimit_BasicOrderSearchAC"
        Me.btnStopLimit_BasicOrderSearchAC.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_BasicOrderSearchAC.TabIndex = 10
        Me.btnStopLimit_BasicOrderSearchAC.Text = "S"
        '
        'lblStopLimit_BasicOrderResponseTime
        '
        Me.lblStopLimit_BasicOrderResponseTime.Location = New System.Drawing.Point(16, 108)
        Me.lblStopLimit_BasicOrderResponseTime.Name = "lblStopLimit_BasicOrderResponseTime"
        Me.lblStopLimit_BasicOrderResponseTime.Size = New System.Drawing.Size(132, 16)
        Me.lblStopLimit_BasicOrderResponseTime.TabIndex = 46
        Me.lblStopLimit_BasicOrderResponseTime.Text = "Response Time (0-30)"
        '
        'VScrollBarStopLimit_BasicOrderResponseTime
        '
        Me.VScrollBarStopLimit_BasicOrderResponseTime.Location = New System.Drawing.Point(248, 103)
        Me.VScrollBarStopLimit_BasicOrderResponseTime.Name = "VScrollBarStopLimit_BasicOrderResponseTime"
        Me.VScrollBarStopLimit_BasicOrderResponseTime.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_BasicOrderResponseTime.TabIndex = 45
        '
        'txtStopLimit_BasicOrderResponseTime
        '
        Me.txtStopLimit_BasicOrderResponseTime.Location = New System.Drawing.Point(152, 104)
        Me.txtStopLimit_BasicOrderResponseTime.Name = "txtStopLimit_BasicOrderResponseTime"
        Me.txtStopLimit_BasicOrderResponseTime.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_BasicOrderResponseTime.TabIndex = 9
        Me.txtStopLimit_BasicOrderResponseTime.Text = ""
        '
        'VScrollBarStopLimit_BasicOrderQuantity
        '
        Me.VScrollBarStopLimit_BasicOrderQuantity.Location = New System.Drawing.Point(248, 75)
        Me.VScrollBarStopLimit_BasicOrderQuantity.Name = "VScrollBarStopLimit_BasicOrderQuantity"
        Me.VScrollBarStopLimit_BasicOrderQuantity.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_BasicOrderQuantity.TabIndex = 43
        '
        'txtStopLimit_BasicOrderQuantity
        '
        Me.txtStopLimit_BasicOrderQuantity.Location = New System.Drawing.Point(152, 76)
        Me.txtStopLimit_BasicOrderQuantity.Name = "txtStopLimit_BasicOrderQuantity"
        Me.txtStopLimit_BasicOrderQuantity.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_BasicOrderQuantity.TabIndex = 8
        Me.txtStopLimit_BasicOrderQuantity.Text = ""
        '
        'VScrollBarStopLimit_BasicOrderMarkup
        '
        Me.VScrollBarStopLimit_BasicOrderMarkup.Location = New System.Drawing.Point(248, 47)
        Me.VScrollBarStopLimit_BasicOrderMarkup.Name = "VScrollBarStopLimit_BasicOrderMarkup"
        Me.VScrollBarStopLimit_BasicOrderMarkup.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_BasicOrderMarkup.TabIndex = 41
        '
        'txtStopLimit_BasicOrderMarkup
        '
        Me.txtStopLimit_BasicOrderMarkup.Location = New System.Drawing.Point(152, 48)
        Me.txtStopLimit_BasicOrderMarkup.Name = "txtStopLimit_BasicOrderMarkup"
        Me.txtStopLimit_BasicOrderMarkup.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_BasicOrderMarkup.TabIndex = 6
        Me.txtStopLimit_BasicOrderMarkup.Text = ""
        '
        'lblStopLimit_BasicOrderQuantity
        '
        Me.lblStopLimit_BasicOrderQuantity.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_BasicOrderQuantity.Name = "lblStopLimit_BasicOrderQuantity"
        Me.lblStopLimit_BasicOrderQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_BasicOrderQuantity.TabIndex = 39
        Me.lblStopLimit_BasicOrderQuantity.Text = "Quantity"
        '
        'lblStopLimit_BasicOrderMarkup
        '
        Me.lblStopLimit_BasicOrderMarkup.Location = New System.Drawing.Point(16, 52)
        Me.lblStopLimit_BasicOrderMarkup.Name = "lblStopLimit_BasicOrderMarkup"
        Me.lblStopLimit_BasicOrderMarkup.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_BasicOrderMarkup.TabIndex = 38
        Me.lblStopLimit_BasicOrderMarkup.Text = "Markup"
        '
        'cboStopLimit_BasicOrderAC
        '
        Me.cboStopLimit_BasicOrderAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStopLimit_BasicOrderAC.Location = New System.Drawing.Point(152, 20)
        Me.cboStopLimit_BasicOrderAC.Name = "cboStopLimit_BasicOrderAC"
        Me.cboStopLimit_BasicOrderAC.Size = New System.Drawing.Size(92, 23)
        Me.cboStopLimit_BasicOrderAC.TabIndex = 4
        '
        'lblStopLimit_BasicOrderAC
        '
        Me.lblStopLimit_BasicOrderAC.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_BasicOrderAC.Name = "lblStopLimit_BasicOrderAC"
        Me.lblStopLimit_BasicOrderAC.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_BasicOrderAC.TabIndex = 1
        Me.lblStopLimit_BasicOrderAC.Text = "A/C"
        '
        'gpBoxStopLimit_BasicCondition
        '
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.cboStopLimit_BasicConditionType)
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.lblStopLimit_BasicConditionType)
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.lblStopLimit_BasicConditionPrice)
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.VScrollBarStopLimit_BasicConditionPrice)
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.txtStopLimit_BasicConditionPrice)
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.btnStopLimit_BasicConditionSearchContract)
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.txtStopLimit_BasicConditionContract)
        Me.gpBoxStopLimit_BasicCondition.Controls.Add(Me.lblStopLimit_BasicConditionContract)
        Me.gpBoxStopLimit_BasicCondition.Location = New System.Drawing.Point(8, 0)
        Me.gpBoxStopLimit_BasicCondition.Name = "gpBoxStopLimit_BasicCondition"
        Me.gpBoxStopLimit_BasicCondition.Size = New System.Drawing.Size(232, 192)
        Me.gpBoxStopLimit_BasicCondition.TabIndex = 0
        Me.gpBoxStopLimit_BasicCondition.TabStop = False
        Me.gpBoxStopLimit_BasicCondition.Text = "Condition"
        '
        'cboStopLimit_BasicConditionType
        '
        Me.cboStopLimit_BasicConditionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_BasicConditionType.Location = New System.Drawing.Point(96, 76)
        Me.cboStopLimit_BasicConditionType.Name = "cboStopLimit_BasicConditionType"
        Me.cboStopLimit_BasicConditionType.Size = New System.Drawing.Size(120, 23)
        Me.cboStopLimit_BasicConditionType.TabIndex = 3
        '
        'lblStopLimit_BasicConditionType
        '
        Me.lblStopLimit_BasicConditionType.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_BasicConditionType.Name = "lblStopLimit_BasicConditionType"
        Me.lblStopLimit_BasicConditionType.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_BasicConditionType.TabIndex = 6
        Me.lblStopLimit_BasicConditionType.Text = "Stop Type"
        '
        'lblStopLimit_BasicConditionPrice
        '
        Me.lblStopLimit_BasicConditionPrice.Location = New System.Drawing.Point(16, 52)
        Me.lblStopLimit_BasicConditionPrice.Name = "lblStopLimit_BasicConditionPrice"
        Me.lblStopLimit_BasicConditionPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_BasicConditionPrice.TabIndex = 5
        Me.lblStopLimit_BasicConditionPrice.Text = "Target Price"
        '
        'VScrollBarStopLimit_BasicConditionPrice
        '
        Me.VScrollBarStopLimit_BasicConditionPrice.Location = New System.Drawing.Point(196, 47)
        Me.VScrollBarStopLimit_BasicConditionPrice.Name = "VScrollBarStopLimit_BasicConditionPrice"
        Me.VScrollBarStopLimit_BasicConditionPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_BasicConditionPrice.TabIndex = 4
        '
        'txtStopLimit_BasicConditionPrice
        '
        Me.txtStopLimit_BasicConditionPrice.Location = New System.Drawing.Point(96, 48)
        Me.txtStopLimit_BasicConditionPrice.Name = "txtStopLimit_BasicConditionPrice"
        Me.txtStopLimit_BasicConditionPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_BasicConditionPrice.TabIndex = 2
        Me.txtStopLimit_BasicConditionPrice.Text = ""
        '
        'btnStopLimit_BasicConditionSearchContract
        '
        Me.btnStopLimit_BasicConditionSearchContract.Location = New System.Drawing.Point(192, 20)
        Me.btnStopLimit_BasicConditionSearchContract.Name = "btnStopLimit_BasicConditionSearchContract"
        Me.btnStopLimit_BasicConditionSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_BasicConditionSearchContract.TabIndex = 11
        Me.btnStopLimit_BasicConditionSearchContract.Text = "S"
        '
        'txtStopLimit_BasicConditionContract
        '
        Me.txtStopLimit_BasicConditionContract.Location = New System.Drawing.Point(96, 20)
        Me.txtStopLimit_BasicConditionContract.Name = "txtStopLimit_BasicConditionContract"
        Me.txtStopLimit_BasicConditionContract.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_BasicConditionContract.TabIndex = 1
        Me.txtStopLimit_BasicConditionContract.Text = ""
        '
        'lblStopLimit_BasicConditionContract
        '
        Me.lblStopLimit_BasicConditionContract.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_BasicConditionContract.Name = "lblStopLimit_BasicConditionContract"
        Me.lblStopLimit_BasicConditionContract.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_BasicConditionContract.TabIndex = 0
        Me.lblStopLimit_BasicConditionContract.Text = "Contract"
        '
        'tabChart
        '
        Me.tabChart.Controls.Add(Me.Label_Panel)
        Me.tabChart.Controls.Add(Me.gpBoxChart_Type)
        Me.tabChart.Controls.Add(Me.gpBoxChart_Buttons)
        Me.tabChart.Controls.Add(Me.gpBoxChart_Indicator)
        Me.tabChart.Controls.Add(Me.gpBoxChart_MA)
        Me.tabChart.Controls.Add(Me.lstChart_Choice)
        Me.tabChart.Controls.Add(Me.cboChart_Contract)
        Me.tabChart.Controls.Add(Me.AxTChart)
        Me.tabChart.Location = New System.Drawing.Point(4, 44)
        Me.tabChart.Name = "tabChart"
        Me.tabChart.Size = New System.Drawing.Size(656, 496)
        Me.tabChart.TabIndex = 8
        Me.tabChart.Text = "Chart"
        '
        'Label_Panel
        '
        Me.Label_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Label_Panel.Name = "Label_Panel"
        Me.Label_Panel.Size = New System.Drawing.Size(40, 40)
        Me.Label_Panel.TabIndex = 8
        Me.Label_Panel.Visible = False
        '
        'gpBoxChart_Type
        '
        Me.gpBoxChart_Type.Controls.Add(Me.ButAdvFutChart)
        Me.gpBoxChart_Type.Controls.Add(Me.radioChart_Candlesticks)
        Me.gpBoxChart_Type.Controls.Add(Me.radioChart_Bars)
        Me.gpBoxChart_Type.Controls.Add(Me.ButBasFutChart)
        Me.gpBoxChart_Type.Location = New System.Drawing.Point(192, -4)
        Me.gpBoxChart_Type.Name = "gpBoxChart_Type"
        Me.gpBoxChart_Type.Size = New System.Drawing.Size(364, 68)
        Me.gpBoxChart_Type.TabIndex = 3
        Me.gpBoxChart_Type.TabStop = False
        '
        'ButAdvFutChart
        '
        Me.ButAdvFutChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ButAdvFutChart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButAdvFutChart.Location = New System.Drawing.Point(160, 24)
        Me.ButAdvFutChart.Name = "ButAdvFutChart"
        Me.ButAdvFutChart.Size = New System.Drawing.Size(156, 32)
        Me.ButAdvFutChart.TabIndex = 5
        Me.ButAdvFutChart.Text = "Advanced Chart"
        '
        'radioChart_Candlesticks
        '
        Me.radioChart_Candlesticks.Location = New System.Drawing.Point(12, 40)
        Me.radioChart_Candlesticks.Name = "radioChart_Candlesticks"
        Me.radioChart_Candlesticks.TabIndex = 3
        Me.radioChart_Candlesticks.Text = "Candlesticks"
        '
        'radioChart_Bars
        '
        Me.radioChart_Bars.Checked = True
        Me.radioChart_Bars.Location = New System.Drawing.Point(12, 12)
        Me.radioChart_Bars.Name = "radioChart_Bars"
        Me.radioChart_Bars.TabIndex = 2
        Me.radioChart_Bars.TabStop = True
        Me.radioChart_Bars.Text = "Bars"
        '
        'ButBasFutChart
        '
        Me.ButBasFutChart.BackColor = System.Drawing.Color.LightCyan
        Me.ButBasFutChart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

#End Region

End Class
