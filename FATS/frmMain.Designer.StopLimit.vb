Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports AxVSFlex7N

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.gpBoxALSO_SO.Controls.Add(Me.btnALSO_SOAdd)
        Me.gpBoxALSO_SO.Controls.Add(Me.cboALSO_SOBuySell)
        Me.gpBoxALSO_SO.Controls.Add(Me.txtALSO_SOQuantity)
        Me.gpBoxALSO_SO.Controls.Add(Me.txtALSO_SOPrice)
        Me.gpBoxALSO_SO.Controls.Add(Me.txtALSO_SOContract)
        Me.gpBoxALSO_SO.Controls.Add(Me.cboALSO_SOAC)
        Me.gpBoxALSO_SO.Controls.Add(Me.lblALSO_SOPrice)
        Me.gpBoxALSO_SO.Controls.Add(Me.lblALSO_SOQuantity)
        Me.gpBoxALSO_SO.Controls.Add(Me.lblALSO_SOBuySell)
        Me.gpBoxALSO_SO.Controls.Add(Me.lblALSO_SOContract)
        Me.gpBoxALSO_SO.Controls.Add(Me.lblALSO_SOAC)
        Me.gpBoxALSO_SO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpBoxALSO_SO.Location = New System.Drawing.Point(344, 48)
        Me.gpBoxALSO_SO.Name = "gpBoxALSO_SO"
        Me.gpBoxALSO_SO.Size = New System.Drawing.Size(256, 200)
        Me.gpBoxALSO_SO.TabIndex = 0
        Me.gpBoxALSO_SO.TabStop = False
        Me.gpBoxALSO_SO.Text = "Order"
        '
        'VScrollBarALSO_SOPrice
        '
        Me.VScrollBarALSO_SOPrice.Location = New System.Drawing.Point(224, 76)
        Me.VScrollBarALSO_SOPrice.Name = "VScrollBarALSO_SOPrice"
        Me.VScrollBarALSO_SOPrice.Size = New System.Drawing.Size(20, 24)
        Me.VScrollBarALSO_SOPrice.TabIndex = 57
        '
        'VScrollBarALSO_SOQuantity
        '
        Me.VScrollBarALSO_SOQuantity.Location = New System.Drawing.Point(224, 104)
        Me.VScrollBarALSO_SOQuantity.Name = "VScrollBarALSO_SOQuantity"
        Me.VScrollBarALSO_SOQuantity.Size = New System.Drawing.Size(20, 24)
        Me.VScrollBarALSO_SOQuantity.TabIndex = 56
        '
        'btnALSO_SOSearchAC
        '
        Me.btnALSO_SOSearchAC.Location = New System.Drawing.Point(222, 20)
        Me.btnALSO_SOSearchAC.Name = "btnALSO_SOSearchAC"
        Me.btnALSO_SOSearchAC.Size = New System.Drawing.Size(22, 22)
        Me.btnALSO_SOSearchAC.TabIndex = 6
        Me.btnALSO_SOSearchAC.Text = "S"
        '
        'btnALSO_SOSearchContract
        '
        Me.btnALSO_SOSearchContract.Location = New System.Drawing.Point(222, 48)
        Me.btnALSO_SOSearchContract.Name = "btnALSO_SOSearchContract"
        Me.btnALSO_SOSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnALSO_SOSearchContract.TabIndex = 7
        Me.btnALSO_SOSearchContract.Text = "S"
        '
        'btnALSO_SOAdd
        '
        Me.btnALSO_SOAdd.Location = New System.Drawing.Point(128, 168)
        Me.btnALSO_SOAdd.Name = "btnALSO_SOAdd"
        Me.btnALSO_SOAdd.Size = New System.Drawing.Size(112, 24)
        Me.btnALSO_SOAdd.TabIndex = 50
        Me.btnALSO_SOAdd.Text = "Add and Save"
        '
        'cboALSO_SOBuySell
        '
        Me.cboALSO_SOBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboALSO_SOBuySell.Location = New System.Drawing.Point(124, 132)
        Me.cboALSO_SOBuySell.Name = "cboALSO_SOBuySell"
        Me.cboALSO_SOBuySell.Size = New System.Drawing.Size(120, 23)
        Me.cboALSO_SOBuySell.TabIndex = 5
        '
        'txtALSO_SOQuantity
        '
        Me.txtALSO_SOQuantity.Location = New System.Drawing.Point(124, 104)
        Me.txtALSO_SOQuantity.Name = "txtALSO_SOQuantity"
        Me.txtALSO_SOQuantity.Size = New System.Drawing.Size(96, 21)
        Me.txtALSO_SOQuantity.TabIndex = 4
        Me.txtALSO_SOQuantity.Text = ""
        '
        'txtALSO_SOPrice
        '
        Me.txtALSO_SOPrice.Location = New System.Drawing.Point(124, 76)
        Me.txtALSO_SOPrice.Name = "txtALSO_SOPrice"
        Me.txtALSO_SOPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtALSO_SOPrice.TabIndex = 3
        Me.txtALSO_SOPrice.Text = ""
        '
        'txtALSO_SOContract
        '
        Me.txtALSO_SOContract.Location = New System.Drawing.Point(124, 48)
        Me.txtALSO_SOContract.Name = "txtALSO_SOContract"
        Me.txtALSO_SOContract.Size = New System.Drawing.Size(96, 21)
        Me.txtALSO_SOContract.TabIndex = 2
        Me.txtALSO_SOContract.Text = ""
        '
        'cboALSO_SOAC
        '
        Me.cboALSO_SOAC.Location = New System.Drawing.Point(124, 20)
        Me.cboALSO_SOAC.Name = "cboALSO_SOAC"
        Me.cboALSO_SOAC.Size = New System.Drawing.Size(96, 23)
        Me.cboALSO_SOAC.TabIndex = 1
        '
        'lblALSO_SOPrice
        '
        Me.lblALSO_SOPrice.Location = New System.Drawing.Point(16, 80)
        Me.lblALSO_SOPrice.Name = "lblALSO_SOPrice"
        Me.lblALSO_SOPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_SOPrice.TabIndex = 4
        Me.lblALSO_SOPrice.Text = "Price"
        '
        'lblALSO_SOQuantity
        '
        Me.lblALSO_SOQuantity.Location = New System.Drawing.Point(16, 108)
        Me.lblALSO_SOQuantity.Name = "lblALSO_SOQuantity"
        Me.lblALSO_SOQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_SOQuantity.TabIndex = 3
        Me.lblALSO_SOQuantity.Text = "Quantity"
        '
        'lblALSO_SOBuySell
        '
        Me.lblALSO_SOBuySell.Location = New System.Drawing.Point(16, 136)
        Me.lblALSO_SOBuySell.Name = "lblALSO_SOBuySell"
        Me.lblALSO_SOBuySell.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_SOBuySell.TabIndex = 2
        Me.lblALSO_SOBuySell.Text = "Buy/ Sell"
        '
        'lblALSO_SOContract
        '
        Me.lblALSO_SOContract.Location = New System.Drawing.Point(16, 52)
        Me.lblALSO_SOContract.Name = "lblALSO_SOContract"
        Me.lblALSO_SOContract.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_SOContract.TabIndex = 1
        Me.lblALSO_SOContract.Text = "Contract"
        '
        'lblALSO_SOAC
        '
        Me.lblALSO_SOAC.Location = New System.Drawing.Point(16, 24)
        Me.lblALSO_SOAC.Name = "lblALSO_SOAC"
        Me.lblALSO_SOAC.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_SOAC.TabIndex = 0
        Me.lblALSO_SOAC.Text = "A/C"
        '
        'tabStopLimit
        '
        Me.tabStopLimit.Controls.Add(Me.gpBox_StopLimitServerClient)
        Me.tabStopLimit.Controls.Add(Me.GB_ServerStopLoss)
        Me.tabStopLimit.Controls.Add(Me.lblStopLimitWarning)
        Me.tabStopLimit.Controls.Add(Me.lblStopLimit_Condition)
        Me.tabStopLimit.Controls.Add(Me.btnStopLimit_Remove)
        Me.tabStopLimit.Controls.Add(Me.btnStopLimit_Amend)
        Me.tabStopLimit.Controls.Add(Me.lblStopLimit_Order)
        Me.tabStopLimit.Controls.Add(Me.lblStopLimit_Divider)
        Me.tabStopLimit.Controls.Add(Me.fgStopLimit)
        Me.tabStopLimit.Controls.Add(Me.btnStopLimit_Advanced)
        Me.tabStopLimit.Controls.Add(Me.btnStopLimit_Basic)
        Me.tabStopLimit.Controls.Add(Me.lblStopLimit_Mode)
        Me.tabStopLimit.Controls.Add(Me.lblStopLimit)
        Me.tabStopLimit.Controls.Add(Me.panelStopLimit_ServerBasic)
        Me.tabStopLimit.Controls.Add(Me.panelStopLimit_Advanced)
        Me.tabStopLimit.Controls.Add(Me.panelStopLimit_Server)
        Me.tabStopLimit.Controls.Add(Me.panelStopLimit_Basic)
        Me.tabStopLimit.Location = New System.Drawing.Point(4, 44)
        Me.tabStopLimit.Name = "tabStopLimit"
        Me.tabStopLimit.Size = New System.Drawing.Size(656, 496)
        Me.tabStopLimit.TabIndex = 9
        Me.tabStopLimit.Text = "Stop Limit"
        '
        'gpBox_StopLimitServerClient
        '
        Me.gpBox_StopLimitServerClient.Controls.Add(Me.btnStopLimit_ServerBasic)
        Me.gpBox_StopLimitServerClient.Controls.Add(Me.btnStopLimit_ServerAdvanced)
        Me.gpBox_StopLimitServerClient.Location = New System.Drawing.Point(424, 8)
        Me.gpBox_StopLimitServerClient.Name = "gpBox_StopLimitServerClient"
        Me.gpBox_StopLimitServerClient.Size = New System.Drawing.Size(120, 56)
        Me.gpBox_StopLimitServerClient.TabIndex = 60
        Me.gpBox_StopLimitServerClient.TabStop = False
        Me.gpBox_StopLimitServerClient.Text = "Server Stop"
        '
        'btnStopLimit_ServerBasic
        '
        Me.btnStopLimit_ServerBasic.BackColor = System.Drawing.Color.LightCyan
        Me.btnStopLimit_ServerBasic.Location = New System.Drawing.Point(24, 22)
        Me.btnStopLimit_ServerBasic.Name = "btnStopLimit_ServerBasic"
        Me.btnStopLimit_ServerBasic.TabIndex = 57
        Me.btnStopLimit_ServerBasic.Text = "Basic"
        '
        'btnStopLimit_ServerAdvanced
        '
        Me.btnStopLimit_ServerAdvanced.BackColor = System.Drawing.Color.LightCyan
        Me.btnStopLimit_ServerAdvanced.Location = New System.Drawing.Point(24, 40)
        Me.btnStopLimit_ServerAdvanced.Name = "btnStopLimit_ServerAdvanced"
        Me.btnStopLimit_ServerAdvanced.TabIndex = 58
        Me.btnStopLimit_ServerAdvanced.Text = "Advanced"
        Me.btnStopLimit_ServerAdvanced.Visible = False
        '
        'GB_ServerStopLoss
        '
        Me.GB_ServerStopLoss.Controls.Add(Me.btnRefreshStopOrder)
        Me.GB_ServerStopLoss.Controls.Add(Me.labelStopLimit_Acct)
        Me.GB_ServerStopLoss.Controls.Add(Me.TB_StopOrder_Acct)
        Me.GB_ServerStopLoss.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_ServerStopLoss.Location = New System.Drawing.Point(264, 268)
        Me.GB_ServerStopLoss.Name = "GB_ServerStopLoss"
        Me.GB_ServerStopLoss.Size = New System.Drawing.Size(240, 44)
        Me.GB_ServerStopLoss.TabIndex = 59
        Me.GB_ServerStopLoss.TabStop = False
        Me.GB_ServerStopLoss.Text = "Server Stop"
        '
        'btnRefreshStopOrder
        '
        Me.btnRefreshStopOrder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshStopOrder.Location = New System.Drawing.Point(152, 16)
        Me.btnRefreshStopOrder.Name = "btnRefreshStopOrder"
        Me.btnRefreshStopOrder.Size = New System.Drawing.Size(80, 22)
        Me.btnRefreshStopOrder.TabIndex = 57
        Me.btnRefreshStopOrder.Text = "Refresh"
        '
        'labelStopLimit_Acct
        '
        Me.labelStopLimit_Acct.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelStopLimit_Acct.Location = New System.Drawing.Point(16, 16)
        Me.labelStopLimit_Acct.Name = "labelStopLimit_Acct"
        Me.labelStopLimit_Acct.Size = New System.Drawing.Size(40, 16)
        Me.labelStopLimit_Acct.TabIndex = 59
        Me.labelStopLimit_Acct.Text = "Acct :"
        '
        'TB_StopOrder_Acct
        '
        Me.TB_StopOrder_Acct.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_StopOrder_Acct.Location = New System.Drawing.Point(56, 16)
        Me.TB_StopOrder_Acct.Name = "TB_StopOrder_Acct"
        Me.TB_StopOrder_Acct.Size = New System.Drawing.Size(88, 21)
        Me.TB_StopOrder_Acct.TabIndex = 59
        Me.TB_StopOrder_Acct.Text = ""
        Me.TB_StopOrder_Acct.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStopLimitWarning
        '
        Me.lblStopLimitWarning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStopLimitWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStopLimitWarning.Location = New System.Drawing.Point(16, 40)
        Me.lblStopLimitWarning.Name = "lblStopLimitWarning"
        Me.lblStopLimitWarning.Size = New System.Drawing.Size(472, 24)
        Me.lblStopLimitWarning.TabIndex = 55
        Me.lblStopLimitWarning.Text = "(Basic)"
        '
        'lblStopLimit_Condition
        '
        Me.lblStopLimit_Condition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStopLimit_Condition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStopLimit_Condition.Location = New System.Drawing.Point(16, 284)
        Me.lblStopLimit_Condition.Name = "lblStopLimit_Condition"
        Me.lblStopLimit_Condition.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_Condition.TabIndex = 54
        Me.lblStopLimit_Condition.Text = "Condition"
        '
        'btnStopLimit_Remove
        '
        Me.btnStopLimit_Remove.Location = New System.Drawing.Point(584, 288)
        Me.btnStopLimit_Remove.Name = "btnStopLimit_Remove"
        Me.btnStopLimit_Remove.Size = New System.Drawing.Size(64, 24)
        Me.btnStopLimit_Remove.TabIndex = 53
        Me.btnStopLimit_Remove.Text = "Remove"
        '
        'btnStopLimit_Amend
        '
        Me.btnStopLimit_Amend.Location = New System.Drawing.Point(512, 288)
        Me.btnStopLimit_Amend.Name = "btnStopLimit_Amend"
        Me.btnStopLimit_Amend.Size = New System.Drawing.Size(64, 24)
        Me.btnStopLimit_Amend.TabIndex = 52
        Me.btnStopLimit_Amend.Text = "Amend"
        '
        'lblStopLimit_Order
        '
        Me.lblStopLimit_Order.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStopLimit_Order.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStopLimit_Order.Location = New System.Drawing.Point(208, 284)
        Me.lblStopLimit_Order.Name = "lblStopLimit_Order"
        Me.lblStopLimit_Order.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_Order.TabIndex = 51
        Me.lblStopLimit_Order.Text = "Order"
        '
        'lblStopLimit_Divider
        '
        Me.lblStopLimit_Divider.BackColor = System.Drawing.Color.Black
        Me.lblStopLimit_Divider.Location = New System.Drawing.Point(203, 312)
        Me.lblStopLimit_Divider.Name = "lblStopLimit_Divider"
        Me.lblStopLimit_Divider.Size = New System.Drawing.Size(2, 172)
        Me.lblStopLimit_Divider.TabIndex = 49
        '
        'fgStopLimit
        '
        Me.fgStopLimit.ContainingControl = Me
        Me.fgStopLimit.Location = New System.Drawing.Point(8, 312)
        Me.fgStopLimit.Name = "fgStopLimit"
        Me.fgStopLimit.OcxState = CType(resources.GetObject("fgStopLimit.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgStopLimit.Size = New System.Drawing.Size(640, 176)
        Me.fgStopLimit.TabIndex = 48
        '
        'btnStopLimit_Advanced
        '
        Me.btnStopLimit_Advanced.Location = New System.Drawing.Point(552, 40)
        Me.btnStopLimit_Advanced.Name = "btnStopLimit_Advanced"
        Me.btnStopLimit_Advanced.TabIndex = 47
        Me.btnStopLimit_Advanced.Text = "Advanced"
        '
        'btnStopLimit_Basic
        '
        Me.btnStopLimit_Basic.Location = New System.Drawing.Point(552, 16)
        Me.btnStopLimit_Basic.Name = "btnStopLimit_Basic"
        Me.btnStopLimit_Basic.TabIndex = 46
        Me.btnStopLimit_Basic.Text = "Basic"
        '
        'lblStopLimit_Mode
        '
        Me.lblStopLimit_Mode.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStopLimit_Mode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStopLimit_Mode.Location = New System.Drawing.Point(136, 11)
        Me.lblStopLimit_Mode.Name = "lblStopLimit_Mode"
        Me.lblStopLimit_Mode.Size = New System.Drawing.Size(160, 24)
        Me.lblStopLimit_Mode.TabIndex = 42
        Me.lblStopLimit_Mode.Text = "(Basic)"
        '
        'lblStopLimit
        '
        Me.lblStopLimit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStopLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStopLimit.Location = New System.Drawing.Point(8, 8)
        Me.lblStopLimit.Name = "lblStopLimit"
        Me.lblStopLimit.Size = New System.Drawing.Size(120, 40)
        Me.lblStopLimit.TabIndex = 41
        Me.lblStopLimit.Text = "Stop Limit"
        '
        'panelStopLimit_ServerBasic
        '
        Me.panelStopLimit_ServerBasic.Controls.Add(Me.Label7)
        Me.panelStopLimit_ServerBasic.Controls.Add(Me.gpBoxStopLimit_ServerBasicCondition)
        Me.panelStopLimit_ServerBasic.Controls.Add(Me.btnStopLimit_ServerBasicAdd)
        Me.panelStopLimit_ServerBasic.Controls.Add(Me.gpBoxStopLimit_ServerBasicOrder)
        Me.panelStopLimit_ServerBasic.Location = New System.Drawing.Point(32, 96)
        Me.panelStopLimit_ServerBasic.Name = "panelStopLimit_ServerBasic"
        Me.panelStopLimit_ServerBasic.Size = New System.Drawing.Size(624, 200)
        Me.panelStopLimit_ServerBasic.TabIndex = 62
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(184, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 32)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Server Basic"
        Me.Label7.Visible = False
        '
        'gpBoxStopLimit_ServerBasicCondition
        '
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.cboStopLimit_ServerBasicConditionType)
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.lblStopLimit_ServerBasicConditionType)
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.lblStopLimit_ServerBasicConditionPrice)
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.VScrollBarStopLimit_ServerBasicConditionPrice)
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.txtStopLimit_ServerBasicConditionPrice)
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.btnStopLimit_ServerBasicConditionSearchContract)
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.txtStopLimit_ServerBasicConditionContract)
        Me.gpBoxStopLimit_ServerBasicCondition.Controls.Add(Me.lblStopLimit_ServerBasicConditionContract)
        Me.gpBoxStopLimit_ServerBasicCondition.Location = New System.Drawing.Point(8, 0)
        Me.gpBoxStopLimit_ServerBasicCondition.Name = "gpBoxStopLimit_ServerBasicCondition"
        Me.gpBoxStopLimit_ServerBasicCondition.Size = New System.Drawing.Size(232, 192)
        Me.gpBoxStopLimit_ServerBasicCondition.TabIndex = 0
        Me.gpBoxStopLimit_ServerBasicCondition.TabStop = False
        Me.gpBoxStopLimit_ServerBasicCondition.Text = "Condition"
        '
        'cboStopLimit_ServerBasicConditionType
        '
        Me.cboStopLimit_ServerBasicConditionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopLimit_ServerBasicConditionType.Location = New System.Drawing.Point(96, 76)
        Me.cboStopLimit_ServerBasicConditionType.Name = "cboStopLimit_ServerBasicConditionType"
        Me.cboStopLimit_ServerBasicConditionType.Size = New System.Drawing.Size(120, 23)
        Me.cboStopLimit_ServerBasicConditionType.TabIndex = 3
        '
        'lblStopLimit_ServerBasicConditionType
        '
        Me.lblStopLimit_ServerBasicConditionType.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_ServerBasicConditionType.Name = "lblStopLimit_ServerBasicConditionType"
        Me.lblStopLimit_ServerBasicConditionType.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerBasicConditionType.TabIndex = 6
        Me.lblStopLimit_ServerBasicConditionType.Text = "Stop Type"
        '
        'lblStopLimit_ServerBasicConditionPrice
        '
        Me.lblStopLimit_ServerBasicConditionPrice.Location = New System.Drawing.Point(16, 52)
        Me.lblStopLimit_ServerBasicConditionPrice.Name = "lblStopLimit_ServerBasicConditionPrice"
        Me.lblStopLimit_ServerBasicConditionPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerBasicConditionPrice.TabIndex = 5
        Me.lblStopLimit_ServerBasicConditionPrice.Text = "Target Price"
        '
        'VScrollBarStopLimit_ServerBasicConditionPrice
        '
        Me.VScrollBarStopLimit_ServerBasicConditionPrice.Location = New System.Drawing.Point(196, 47)
        Me.VScrollBarStopLimit_ServerBasicConditionPrice.Name = "VScrollBarStopLimit_ServerBasicConditionPrice"
        Me.VScrollBarStopLimit_ServerBasicConditionPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_ServerBasicConditionPrice.TabIndex = 4
        '
        'txtStopLimit_ServerBasicConditionPrice
        '
        Me.txtStopLimit_ServerBasicConditionPrice.Location = New System.Drawing.Point(96, 48)
        Me.txtStopLimit_ServerBasicConditionPrice.Name = "txtStopLimit_ServerBasicConditionPrice"
        Me.txtStopLimit_ServerBasicConditionPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_ServerBasicConditionPrice.TabIndex = 2
        Me.txtStopLimit_ServerBasicConditionPrice.Text = ""
        '
        'btnStopLimit_ServerBasicConditionSearchContract
        '
        Me.btnStopLimit_ServerBasicConditionSearchContract.Location = New System.Drawing.Point(192, 20)
        Me.btnStopLimit_ServerBasicConditionSearchContract.Name = "btnStopLimit_ServerBasicConditionSearchContract"
        Me.btnStopLimit_ServerBasicConditionSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_ServerBasicConditionSearchContract.TabIndex = 11
        Me.btnStopLimit_ServerBasicConditionSearchContract.Text = "S"
        '
        'txtStopLimit_ServerBasicConditionContract
        '
        Me.txtStopLimit_ServerBasicConditionContract.Location = New System.Drawing.Point(96, 20)
        Me.txtStopLimit_ServerBasicConditionContract.Name = "txtStopLimit_ServerBasicConditionContract"
        Me.txtStopLimit_ServerBasicConditionContract.Size = New System.Drawing.Size(96, 21)
        Me.txtStopLimit_ServerBasicConditionContract.TabIndex = 1
        Me.txtStopLimit_ServerBasicConditionContract.Text = ""
        '
        'lblStopLimit_ServerBasicConditionContract
        '
        Me.lblStopLimit_ServerBasicConditionContract.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_ServerBasicConditionContract.Name = "lblStopLimit_ServerBasicConditionContract"
        Me.lblStopLimit_ServerBasicConditionContract.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_ServerBasicConditionContract.TabIndex = 0
        Me.lblStopLimit_ServerBasicConditionContract.Text = "Contract"
        '
        'btnStopLimit_ServerBasicAdd
        '
        Me.btnStopLimit_ServerBasicAdd.Location = New System.Drawing.Point(560, 168)
        Me.btnStopLimit_ServerBasicAdd.Name = "btnStopLimit_ServerBasicAdd"
        Me.btnStopLimit_ServerBasicAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_ServerBasicAdd.TabIndex = 8
        Me.btnStopLimit_ServerBasicAdd.Text = "Add"
        '
        'gpBoxStopLimit_ServerBasicOrder
        '
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.btnStopLimit_ServerBasicOrderSearchAC)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.VScrollBarStopLimit_ServerBasicOrderQuantity)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.txtStopLimit_ServerBasicOrderQuantity)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.VScrollBarStopLimit_ServerBasicOrderMarkup)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.txtStopLimit_ServerBasicOrderMarkup)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.lblStopLimit_ServerBasicOrderQuantity)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.lblStopLimit_ServerBasicOrderMarkup)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.cboStopLimit_ServerBasicOrderAC)
        Me.gpBoxStopLimit_ServerBasicOrder.Controls.Add(Me.lblStopLimit_ServerBasicOrderAC)
        Me.gpBoxStopLimit_ServerBasicOrder.Location = New System.Drawing.Point(280, 0)
        Me.gpBoxStopLimit_ServerBasicOrder.Name = "gpBoxStopLimit_ServerBasicOrder"
        Me.gpBoxStopLimit_ServerBasicOrder.Size = New System.Drawing.Size(272, 192)
        Me.gpBoxStopLimit_ServerBasicOrder.TabIndex = 1
        Me.gpBoxStopLimit_ServerBasicOrder.TabStop = False
        Me.gpBoxStopLimit_ServerBasicOrder.Text = "Order"
        '
        'btnStopLimit_ServerBasicOrderSearchAC
        '
        Me.btnStopLimit_ServerBasicOrderSearchAC.Location = New System.Drawing.Point(244, 20)
        Me.btnStopLimit_ServerBasicOrderSearchAC.Name = "btnStopLimit_ServerBasicOrderSearchAC"
        Me.btnStopLimit_ServerBasicOrderSearchAC.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_ServerBasicOrderSearchAC.TabIndex = 10
        Me.btnStopLimit_ServerBasicOrderSearchAC.Text = "S"
        '
        'VScrollBarStopLimit_ServerBasicOrderQuantity
        '
        Me.VScrollBarStopLimit_ServerBasicOrderQuantity.Location = New System.Drawing.Point(248, 75)
        Me.VScrollBarStopLimit_ServerBasicOrderQuantity.Name = "VScrollBarStopLimit_ServerBasicOrderQuantity"
        Me.VScrollBarStopLimit_ServerBasicOrderQuantity.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_ServerBasicOrderQuantity.TabIndex = 43
        '
        'txtStopLimit_ServerBasicOrderQuantity
        '
        Me.txtStopLimit_ServerBasicOrderQuantity.Location = New System.Drawing.Point(152, 76)
        Me.txtStopLimit_ServerBasicOrderQuantity.Name = "txtStopLimit_ServerBasicOrderQuantity"
        Me.txtStopLimit_ServerBasicOrderQuantity.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_ServerBasicOrderQuantity.TabIndex = 8
        Me.txtStopLimit_ServerBasicOrderQuantity.Text = ""
        '
        'VScrollBarStopLimit_ServerBasicOrderMarkup
        '
        Me.VScrollBarStopLimit_ServerBasicOrderMarkup.Location = New System.Drawing.Point(248, 47)
        Me.VScrollBarStopLimit_ServerBasicOrderMarkup.Name = "VScrollBarStopLimit_ServerBasicOrderMarkup"
        Me.VScrollBarStopLimit_ServerBasicOrderMarkup.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_ServerBasicOrderMarkup.TabIndex = 41
        '
        'txtStopLimit_ServerBasicOrderMarkup
        '
        Me.txtStopLimit_ServerBasicOrderMarkup.Location = New System.Drawing.Point(152, 48)
        Me.txtStopLimit_ServerBasicOrderMarkup.Name = "txtStopLimit_ServerBasicOrderMarkup"
        Me.txtStopLimit_ServerBasicOrderMarkup.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_ServerBasicOrderMarkup.TabIndex = 6
        Me.txtStopLimit_ServerBasicOrderMarkup.Text = ""
        '
        'lblStopLimit_ServerBasicOrderQuantity
        '
        Me.lblStopLimit_ServerBasicOrderQuantity.Location = New System.Drawing.Point(16, 80)
        Me.lblStopLimit_ServerBasicOrderQuantity.Name = "lblStopLimit_ServerBasicOrderQuantity"
        Me.lblStopLimit_ServerBasicOrderQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerBasicOrderQuantity.TabIndex = 39
        Me.lblStopLimit_ServerBasicOrderQuantity.Text = "Quantity"
        '
        'lblStopLimit_ServerBasicOrderMarkup
        '
        Me.lblStopLimit_ServerBasicOrderMarkup.Location = New System.Drawing.Point(16, 52)
        Me.lblStopLimit_ServerBasicOrderMarkup.Name = "lblStopLimit_ServerBasicOrderMarkup"
        Me.lblStopLimit_ServerBasicOrderMarkup.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_ServerBasicOrderMarkup.TabIndex = 38
        Me.lblStopLimit_ServerBasicOrderMarkup.Text = "Markup"
        '
        'cboStopLimit_ServerBasicOrderAC
        '
        Me.cboStopLimit_ServerBasicOrderAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStopLimit_ServerBasicOrderAC.Location = New System.Drawing.Point(152, 20)
        Me.cboStopLimit_ServerBasicOrderAC.Name = "cboStopLimit_ServerBasicOrderAC"
        Me.cboStopLimit_ServerBasicOrderAC.Size = New System.Drawing.Size(92, 23)
        Me.cboStopLimit_ServerBasicOrderAC.TabIndex = 4
        '
        'lblStopLimit_ServerBasicOrderAC
        '
        Me.lblStopLimit_ServerBasicOrderAC.Location = New System.Drawing.Point(16, 24)
        Me.lblStopLimit_ServerBasicOrderAC.Name = "lblStopLimit_ServerBasicOrderAC"
        Me.lblStopLimit_ServerBasicOrderAC.Size = New System.Drawing.Size(72, 16)
        Me.lblStopLimit_ServerBasicOrderAC.TabIndex = 1
        Me.lblStopLimit_ServerBasicOrderAC.Text = "A/C"
        '
        'panelStopLimit_Advanced
        '
        Me.panelStopLimit_Advanced.Controls.Add(Me.Label5)
        Me.panelStopLimit_Advanced.Controls.Add(Me.btnStopLimit_AdvancedAdd)
        Me.panelStopLimit_Advanced.Controls.Add(Me.gpBoxStopLimit_AdvancedOrder)
        Me.panelStopLimit_Advanced.Controls.Add(Me.gpBoxStopLimit_AdvancedCondition)
        Me.panelStopLimit_Advanced.Location = New System.Drawing.Point(48, 112)
        Me.panelStopLimit_Advanced.Name = "panelStopLimit_Advanced"
        Me.panelStopLimit_Advanced.Size = New System.Drawing.Size(624, 200)
        Me.panelStopLimit_Advanced.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(168, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 32)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Advanced"
        Me.Label5.Visible = False
        '
        'btnStopLimit_AdvancedAdd
        '
        Me.btnStopLimit_AdvancedAdd.Location = New System.Drawing.Point(560, 168)
        Me.btnStopLimit_AdvancedAdd.Name = "btnStopLimit_AdvancedAdd"
        Me.btnStopLimit_AdvancedAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnStopLimit_AdvancedAdd.TabIndex = 11
        Me.btnStopLimit_AdvancedAdd.Text = "Add"
        '
        'gpBoxStopLimit_AdvancedOrder
        '
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.VScrollBarStopLimit_AdvancedOrderPrice)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderPrice)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.btnStopLimit_AdvancedOrderSearchContract)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderContract)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderContract)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.cboStopLimit_AdvancedOrderBuySell)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderBuySell)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.btnStopLimit_AdvancedOrderSearchAC)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderResponseTime)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.VScrollBarStopLimit_AdvancedOrderResponseTime)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderResponseTime)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.VScrollBarStopLimit_AdvancedOrderQuantity)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.txtStopLimit_AdvancedOrderQuantity)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderQuantity)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderPrice)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.cboStopLimit_AdvancedOrderAC)
        Me.gpBoxStopLimit_AdvancedOrder.Controls.Add(Me.lblStopLimit_AdvancedOrderAC)
        Me.gpBoxStopLimit_AdvancedOrder.Location = New System.Drawing.Point(280, 0)
        Me.gpBoxStopLimit_AdvancedOrder.Name = "gpBoxStopLimit_AdvancedOrder"
        Me.gpBoxStopLimit_AdvancedOrder.Size = New System.Drawing.Size(272, 192)
        Me.gpBoxStopLimit_AdvancedOrder.TabIndex = 1
        Me.gpBoxStopLimit_AdvancedOrder.TabStop = False
        Me.gpBoxStopLimit_AdvancedOrder.Text = "Order"
        '
        'VScrollBarStopLimit_AdvancedOrderPrice
        '
        Me.VScrollBarStopLimit_AdvancedOrderPrice.Location = New System.Drawing.Point(248, 74)
        Me.VScrollBarStopLimit_AdvancedOrderPrice.Name = "VScrollBarStopLimit_AdvancedOrderPrice"
        Me.VScrollBarStopLimit_AdvancedOrderPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarStopLimit_AdvancedOrderPrice.TabIndex = 54
        '
        'txtStopLimit_AdvancedOrderPrice
        '
        Me.txtStopLimit_AdvancedOrderPrice.Location = New System.Drawing.Point(152, 76)
        Me.txtStopLimit_AdvancedOrderPrice.Name = "txtStopLimit_AdvancedOrderPrice"
        Me.txtStopLimit_AdvancedOrderPrice.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_AdvancedOrderPrice.TabIndex = 7
        Me.txtStopLimit_AdvancedOrderPrice.Text = ""
        '
        'btnStopLimit_AdvancedOrderSearchContract
        '
        Me.btnStopLimit_AdvancedOrderSearchContract.Location = New System.Drawing.Point(244, 48)
        Me.btnStopLimit_AdvancedOrderSearchContract.Name = "btnStopLimit_AdvancedOrderSearchContract"
        Me.btnStopLimit_AdvancedOrderSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_AdvancedOrderSearchContract.TabIndex = 14
        Me.btnStopLimit_AdvancedOrderSearchContract.Text = "S"
        '
        'txtStopLimit_AdvancedOrderContract
        '
        Me.txtStopLimit_AdvancedOrderContract.Location = New System.Drawing.Point(152, 48)
        Me.txtStopLimit_AdvancedOrderContract.Name = "txtStopLimit_AdvancedOrderContract"
        Me.txtStopLimit_AdvancedOrderContract.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_AdvancedOrderContract.TabIndex = 6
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
        Me.cboStopLimit_AdvancedOrderBuySell.Size = New System.Drawing.Size(116, 23)
        Me.cboStopLimit_AdvancedOrderBuySell.TabIndex = 9
        '
        'lblStopLimit_AdvancedOrderBuySell
        '
        Me.lblStopLimit_AdvancedOrderBuySell.Location = New System.Drawing.Point(16, 136)
        Me.lblStopLimit_AdvancedOrderBuySell.Name = "lblStopLimit_AdvancedOrderBuySell"
        Me.lblStopLimit_AdvancedOrderBuySell.Size = New System.Drawing.Size(132, 16)
        Me.lblStopLimit_AdvancedOrderBuySell.TabIndex = 50
        Me.lblStopLimit_AdvancedOrderBuySell.Text = "Buy / Sell"
        '
        'btnStopLimit_AdvancedOrderSearchAC
        '
        Me.btnStopLimit_AdvancedOrderSearchAC.Location = New System.Drawing.Point(244, 20)
        Me.btnStopLimit_AdvancedOrderSearchAC.Name = "btnStopLimit_AdvancedOrderSearchAC"
        Me.btnStopLimit_AdvancedOrderSearchAC.Size = New System.Drawing.Size(22, 22)
        Me.btnStopLimit_AdvancedOrderSearchAC.TabIndex = 13
        Me.btnStopLimit_AdvancedOrderSearchAC.Text = "S"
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
        Me.txtStopLimit_AdvancedOrderResponseTime.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_AdvancedOrderResponseTime.TabIndex = 10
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
        Me.txtStopLimit_AdvancedOrderQuantity.Size = New System.Drawing.Size(92, 21)
        Me.txtStopLimit_AdvancedOrderQuantity.TabIndex = 8
        Me.txtStopLimit_AdvancedOrderQuantity.Text = ""
        '
        'lblStopLimit_AdvancedOrderQuantity
        '
        Me.lblStopLimit_AdvancedOrderQuantity.Location = New System.Drawing.Point(16, 108)
        Me.lblStopLimit_AdvancedOrderQuantity.Name = "lblStopLimit_AdvancedOrderQuantity"
        Me.lblStopLimit_AdvancedOrderQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblStopLimit_AdvancedOrderQuantity.TabIndex = 39
        Me.lblStopLimit_AdvancedOrderQuantity.Text = "Quantity"
    End Sub
#End Region

End Class
