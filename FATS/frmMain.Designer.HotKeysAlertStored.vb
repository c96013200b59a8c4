Option Explicit On

Imports FATS.Data_Access
Imports FATS.Data_Manipulation
Imports FATS.LOGON
Imports System
Imports System.String
Imports FATS.Tools
Imports VB = Microsoft.VisualBasic


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.btnSettings_MonthCode.Name = "btnSettings_MonthCode"
        Me.btnSettings_MonthCode.Size = New System.Drawing.Size(192, 24)
        Me.btnSettings_MonthCode.TabIndex = 2
        Me.btnSettings_MonthCode.Text = "Month Code"
        Me.gpBoxSettings_AC.Controls.Add(Me.btnSettings_SetAccount)
        Me.gpBoxSettings_AC.Controls.Add(Me.btnSettings_SearchAccount)
        Me.gpBoxSettings_AC.Controls.Add(Me.fgSettings_AC)
        Me.gpBoxSettings_AC.Location = New System.Drawing.Point(348, 48)
        Me.gpBoxSettings_AC.Name = "gpBoxSettings_AC"
        Me.gpBoxSettings_AC.Size = New System.Drawing.Size(304, 440)
        Me.gpBoxSettings_AC.TabIndex = 1
        Me.gpBoxSettings_AC.TabStop = False
        Me.gpBoxSettings_AC.Text = "A/C List"
        Me.btnSettings_SetAccount.Location = New System.Drawing.Point(184, 408)
        Me.btnSettings_SetAccount.Name = "btnSettings_SetAccount"
        Me.btnSettings_SetAccount.Size = New System.Drawing.Size(80, 24)
        Me.btnSettings_SetAccount.TabIndex = 2
        Me.btnSettings_SetAccount.Text = "Set"
        Me.btnSettings_SearchAccount.Location = New System.Drawing.Point(272, 22)
        Me.btnSettings_SearchAccount.Name = "btnSettings_SearchAccount"
        Me.btnSettings_SearchAccount.Size = New System.Drawing.Size(24, 24)
        Me.btnSettings_SearchAccount.TabIndex = 1
        Me.btnSettings_SearchAccount.Text = "S"
        Me.fgSettings_AC.ContainingControl = Me
        Me.fgSettings_AC.Location = New System.Drawing.Point(8, 16)
        Me.fgSettings_AC.Name = "fgSettings_AC"
        Me.fgSettings_AC.OcxState = CType(resources.GetObject("fgSettings_AC.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgSettings_AC.Size = New System.Drawing.Size(256, 384)
        Me.fgSettings_AC.TabIndex = 0
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_Update5BidAskClickDone)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.Lab_Percent)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.txtSettings_PromptPrice_Stock)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.Label3)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_Prompt_Stock)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_AdjustMHI)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_RealTimePositions)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_Update5BidAskClickOutstand)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_RecordTicks)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_EnableRealTimeChart)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_EnableMouseWheel)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_ShowRatioBar)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_MarkUp)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.txtSettings_PromptPrice)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.lblSettings_PromptGT)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.txtSettings_Markup)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.txtSettings_DefaultQuantityMaximum)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.txtSettings_DefaultQuantity)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.btnSettings_Set)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_SkipConfirmation)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_SkipDuplicate)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_Prompt)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_Sound)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.chkSettings_Popup)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.lblSettings_DefaultQuantityMaximum)
        Me.gpBoxSettings_EnterOrder.Controls.Add(Me.lblSettings_DefaultQuantity)
        Me.gpBoxSettings_EnterOrder.Location = New System.Drawing.Point(8, 8)
        Me.gpBoxSettings_EnterOrder.Name = "gpBoxSettings_EnterOrder"
        Me.gpBoxSettings_EnterOrder.Size = New System.Drawing.Size(336, 480)
        Me.gpBoxSettings_EnterOrder.TabIndex = 0
        Me.gpBoxSettings_EnterOrder.TabStop = False
        Me.gpBoxSettings_EnterOrder.Text = "Enter Order Settings"
        Me.chkSettings_Update5BidAskClickDone.Location = New System.Drawing.Point(16, 344)
        Me.chkSettings_Update5BidAskClickDone.Name = "chkSettings_Update5BidAskClickDone"
        Me.chkSettings_Update5BidAskClickDone.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_Update5BidAskClickDone.TabIndex = 30
        Me.chkSettings_Update5BidAskClickDone.Text = "Mouse click to display Done orders price"
        Me.Lab_Percent.Location = New System.Drawing.Point(312, 176)
        Me.Lab_Percent.Name = "Lab_Percent"
        Me.Lab_Percent.Size = New System.Drawing.Size(16, 24)
        Me.Lab_Percent.TabIndex = 29
        Me.Lab_Percent.Text = "%"
        Me.txtSettings_PromptPrice_Stock.Location = New System.Drawing.Point(264, 176)
        Me.txtSettings_PromptPrice_Stock.Name = "txtSettings_PromptPrice_Stock"
        Me.txtSettings_PromptPrice_Stock.Size = New System.Drawing.Size(48, 21)
        Me.txtSettings_PromptPrice_Stock.TabIndex = 28
        Me.txtSettings_PromptPrice_Stock.Text = ""
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(224, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = ">"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSettings_Prompt_Stock.Location = New System.Drawing.Point(16, 176)
        Me.chkSettings_Prompt_Stock.Name = "chkSettings_Prompt_Stock"
        Me.chkSettings_Prompt_Stock.Size = New System.Drawing.Size(208, 24)
        Me.chkSettings_Prompt_Stock.TabIndex = 26
        Me.chkSettings_Prompt_Stock.Text = "Prompt Warning if Input Price (S)"
        Me.chkSettings_AdjustMHI.Location = New System.Drawing.Point(16, 368)
        Me.chkSettings_AdjustMHI.Name = "chkSettings_AdjustMHI"
        Me.chkSettings_AdjustMHI.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_AdjustMHI.TabIndex = 21
        Me.chkSettings_AdjustMHI.Text = "Display adjusted P/L for mini HSI futures/ option"
        Me.chkSettings_RealTimePositions.Location = New System.Drawing.Point(16, 392)
        Me.chkSettings_RealTimePositions.Name = "chkSettings_RealTimePositions"
        Me.chkSettings_RealTimePositions.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_RealTimePositions.TabIndex = 20
        Me.chkSettings_RealTimePositions.Text = "Realtime update account position"
        Me.chkSettings_Update5BidAskClickOutstand.Location = New System.Drawing.Point(16, 320)
        Me.chkSettings_Update5BidAskClickOutstand.Name = "chkSettings_Update5BidAskClickOutstand"
        Me.chkSettings_Update5BidAskClickOutstand.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_Update5BidAskClickOutstand.TabIndex = 19
        Me.chkSettings_Update5BidAskClickOutstand.Text = "Mouse click to display outstanding orders price"
        Me.chkSettings_RecordTicks.Location = New System.Drawing.Point(16, 296)
        Me.chkSettings_RecordTicks.Name = "chkSettings_RecordTicks"
        Me.chkSettings_RecordTicks.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_RecordTicks.TabIndex = 18
        Me.chkSettings_RecordTicks.Text = "Record transaction ticks"
        Me.chkSettings_EnableRealTimeChart.Location = New System.Drawing.Point(16, 416)
        Me.chkSettings_EnableRealTimeChart.Name = "chkSettings_EnableRealTimeChart"
        Me.chkSettings_EnableRealTimeChart.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_EnableRealTimeChart.TabIndex = 17
        Me.chkSettings_EnableRealTimeChart.Text = "Show real time chart"
        Me.chkSettings_EnableRealTimeChart.Visible = False
        Me.chkSettings_EnableMouseWheel.Location = New System.Drawing.Point(16, 272)
        Me.chkSettings_EnableMouseWheel.Name = "chkSettings_EnableMouseWheel"
        Me.chkSettings_EnableMouseWheel.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_EnableMouseWheel.TabIndex = 16
        Me.chkSettings_EnableMouseWheel.Text = "Enable mouse wheel"
        Me.chkSettings_ShowRatioBar.Location = New System.Drawing.Point(16, 248)
        Me.chkSettings_ShowRatioBar.Name = "chkSettings_ShowRatioBar"
        Me.chkSettings_ShowRatioBar.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_ShowRatioBar.TabIndex = 15
        Me.chkSettings_ShowRatioBar.Text = "Show Buy Sell Tendency Bars"
        Me.chkSettings_MarkUp.Location = New System.Drawing.Point(16, 80)
        Me.chkSettings_MarkUp.Name = "chkSettings_MarkUp"
        Me.chkSettings_MarkUp.Size = New System.Drawing.Size(192, 24)
        Me.chkSettings_MarkUp.TabIndex = 14
        Me.chkSettings_MarkUp.Text = "Markup (0 - 100)"
        Me.txtSettings_PromptPrice.Location = New System.Drawing.Point(264, 152)
        Me.txtSettings_PromptPrice.Name = "txtSettings_PromptPrice"
        Me.txtSettings_PromptPrice.Size = New System.Drawing.Size(64, 21)
        Me.txtSettings_PromptPrice.TabIndex = 13
        Me.txtSettings_PromptPrice.Text = ""
        Me.lblSettings_PromptGT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettings_PromptGT.Location = New System.Drawing.Point(224, 155)
        Me.lblSettings_PromptGT.Name = "lblSettings_PromptGT"
        Me.lblSettings_PromptGT.Size = New System.Drawing.Size(24, 16)
        Me.lblSettings_PromptGT.TabIndex = 12
        Me.lblSettings_PromptGT.Text = ">"
        Me.lblSettings_PromptGT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.txtSettings_Markup.Location = New System.Drawing.Point(264, 80)
        Me.txtSettings_Markup.Name = "txtSettings_Markup"
        Me.txtSettings_Markup.Size = New System.Drawing.Size(64, 21)
        Me.txtSettings_Markup.TabIndex = 11
        Me.txtSettings_Markup.Text = ""
        Me.txtSettings_DefaultQuantityMaximum.Location = New System.Drawing.Point(264, 56)
        Me.txtSettings_DefaultQuantityMaximum.Name = "txtSettings_DefaultQuantityMaximum"
        Me.txtSettings_DefaultQuantityMaximum.ReadOnly = True
        Me.txtSettings_DefaultQuantityMaximum.Size = New System.Drawing.Size(64, 21)
        Me.txtSettings_DefaultQuantityMaximum.TabIndex = 10
        Me.txtSettings_DefaultQuantityMaximum.Text = ""
        Me.txtSettings_DefaultQuantity.Location = New System.Drawing.Point(264, 32)
        Me.txtSettings_DefaultQuantity.Name = "txtSettings_DefaultQuantity"
        Me.txtSettings_DefaultQuantity.Size = New System.Drawing.Size(64, 21)
        Me.txtSettings_DefaultQuantity.TabIndex = 9
        Me.txtSettings_DefaultQuantity.Text = ""
        Me.btnSettings_Set.Location = New System.Drawing.Point(160, 448)
        Me.btnSettings_Set.Name = "btnSettings_Set"
        Me.btnSettings_Set.Size = New System.Drawing.Size(168, 24)
        Me.btnSettings_Set.TabIndex = 8
        Me.btnSettings_Set.Text = "Set"
        Me.chkSettings_SkipConfirmation.Location = New System.Drawing.Point(16, 224)
        Me.chkSettings_SkipConfirmation.Name = "chkSettings_SkipConfirmation"
        Me.chkSettings_SkipConfirmation.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_SkipConfirmation.TabIndex = 7
        Me.chkSettings_SkipConfirmation.Text = "Skip Input Order Confirmation"
        Me.chkSettings_SkipDuplicate.Location = New System.Drawing.Point(16, 200)
        Me.chkSettings_SkipDuplicate.Name = "chkSettings_SkipDuplicate"
        Me.chkSettings_SkipDuplicate.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_SkipDuplicate.TabIndex = 6
        Me.chkSettings_SkipDuplicate.Text = "Skip Duplicate Order Confirmation"
        Me.chkSettings_Prompt.Location = New System.Drawing.Point(16, 152)
        Me.chkSettings_Prompt.Name = "chkSettings_Prompt"
        Me.chkSettings_Prompt.Size = New System.Drawing.Size(192, 24)
        Me.chkSettings_Prompt.TabIndex = 5
        Me.chkSettings_Prompt.Text = "Prompt Warning if Input Price"
        Me.chkSettings_Sound.Location = New System.Drawing.Point(16, 128)
        Me.chkSettings_Sound.Name = "chkSettings_Sound"
        Me.chkSettings_Sound.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_Sound.TabIndex = 4
        Me.chkSettings_Sound.Text = "Sound for done order"
        Me.chkSettings_Popup.Location = New System.Drawing.Point(16, 104)
        Me.chkSettings_Popup.Name = "chkSettings_Popup"
        Me.chkSettings_Popup.Size = New System.Drawing.Size(296, 24)
        Me.chkSettings_Popup.TabIndex = 3
        Me.chkSettings_Popup.Text = "Popup for done order"
        Me.lblSettings_DefaultQuantityMaximum.Location = New System.Drawing.Point(16, 56)
        Me.lblSettings_DefaultQuantityMaximum.Name = "lblSettings_DefaultQuantityMaximum"
        Me.lblSettings_DefaultQuantityMaximum.Size = New System.Drawing.Size(168, 16)
        Me.lblSettings_DefaultQuantityMaximum.TabIndex = 1
        Me.lblSettings_DefaultQuantityMaximum.Text = "Maximum Default Quantity"
        Me.lblSettings_DefaultQuantity.Location = New System.Drawing.Point(16, 32)
        Me.lblSettings_DefaultQuantity.Name = "lblSettings_DefaultQuantity"
        Me.lblSettings_DefaultQuantity.Size = New System.Drawing.Size(144, 16)
        Me.lblSettings_DefaultQuantity.TabIndex = 0
        Me.lblSettings_DefaultQuantity.Text = "Default Quantity"
        Me.tabHotKeys.Controls.Add(Me.btnFuncKey_RemoveOCO)
        Me.tabHotKeys.Controls.Add(Me.btnFuncKey_RemoveAutoOCO)
        Me.tabHotKeys.Controls.Add(Me.fgFuncKey_OCO)
        Me.tabHotKeys.Controls.Add(Me.lblFuncKey_OCO)
        Me.tabHotKeys.Controls.Add(Me.lblFuncKey_AutoOCO)
        Me.tabHotKeys.Controls.Add(Me.fgFuncKey_AutoOCO)
        Me.tabHotKeys.Controls.Add(Me.btnFuncKey_Set)
        Me.tabHotKeys.Controls.Add(Me.gpBoxFuncKey)
        Me.tabHotKeys.Controls.Add(Me.lblFuncKey)
        Me.tabHotKeys.Location = New System.Drawing.Point(4, 44)
        Me.tabHotKeys.Name = "tabHotKeys"
        Me.tabHotKeys.Size = New System.Drawing.Size(656, 496)
        Me.tabHotKeys.TabIndex = 4
        Me.tabHotKeys.Text = "F. Keys"
        Me.btnFuncKey_RemoveOCO.Location = New System.Drawing.Point(520, 304)
        Me.btnFuncKey_RemoveOCO.Name = "btnFuncKey_RemoveOCO"
        Me.btnFuncKey_RemoveOCO.Size = New System.Drawing.Size(120, 23)
        Me.btnFuncKey_RemoveOCO.TabIndex = 55
        Me.btnFuncKey_RemoveOCO.Text = "Remove"
        Me.btnFuncKey_RemoveAutoOCO.Location = New System.Drawing.Point(520, 128)
        Me.btnFuncKey_RemoveAutoOCO.Name = "btnFuncKey_RemoveAutoOCO"
        Me.btnFuncKey_RemoveAutoOCO.Size = New System.Drawing.Size(120, 23)
        Me.btnFuncKey_RemoveAutoOCO.TabIndex = 54
        Me.btnFuncKey_RemoveAutoOCO.Text = "Remove"
        Me.fgFuncKey_OCO.ContainingControl = Me
        Me.fgFuncKey_OCO.Location = New System.Drawing.Point(6, 328)
        Me.fgFuncKey_OCO.Name = "fgFuncKey_OCO"
        Me.fgFuncKey_OCO.OcxState = CType(resources.GetObject("fgFuncKey_OCO.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgFuncKey_OCO.Size = New System.Drawing.Size(648, 152)
        Me.fgFuncKey_OCO.TabIndex = 53
        Me.lblFuncKey_OCO.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_OCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFuncKey_OCO.Location = New System.Drawing.Point(16, 308)
        Me.lblFuncKey_OCO.Name = "lblFuncKey_OCO"
        Me.lblFuncKey_OCO.Size = New System.Drawing.Size(384, 16)
        Me.lblFuncKey_OCO.TabIndex = 52
        Me.lblFuncKey_OCO.Text = "OCO Order"
        Me.lblFuncKey_AutoOCO.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_AutoOCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFuncKey_AutoOCO.Location = New System.Drawing.Point(16, 132)
        Me.lblFuncKey_AutoOCO.Name = "lblFuncKey_AutoOCO"
        Me.lblFuncKey_AutoOCO.Size = New System.Drawing.Size(392, 16)
        Me.lblFuncKey_AutoOCO.TabIndex = 51
        Me.lblFuncKey_AutoOCO.Text = "Automatic OCO Order"
        Me.fgFuncKey_AutoOCO.ContainingControl = Me
        Me.fgFuncKey_AutoOCO.Location = New System.Drawing.Point(4, 152)
        Me.fgFuncKey_AutoOCO.Name = "fgFuncKey_AutoOCO"
        Me.fgFuncKey_AutoOCO.OcxState = CType(resources.GetObject("fgFuncKey_AutoOCO.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgFuncKey_AutoOCO.Size = New System.Drawing.Size(648, 152)
        Me.fgFuncKey_AutoOCO.TabIndex = 44
        Me.btnFuncKey_Set.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFuncKey_Set.Location = New System.Drawing.Point(464, 56)
        Me.btnFuncKey_Set.Name = "btnFuncKey_Set"
        Me.btnFuncKey_Set.Size = New System.Drawing.Size(152, 32)
        Me.btnFuncKey_Set.TabIndex = 43
        Me.btnFuncKey_Set.Text = "Set Function Keys"
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F2_Details)
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F5_Details)
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F6_Details)
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F6)
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F5)
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F2)
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F1)
        Me.gpBoxFuncKey.Controls.Add(Me.lblFuncKey_F1_Details)
        Me.gpBoxFuncKey.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpBoxFuncKey.Location = New System.Drawing.Point(32, 48)
        Me.gpBoxFuncKey.Name = "gpBoxFuncKey"
        Me.gpBoxFuncKey.Size = New System.Drawing.Size(416, 72)
        Me.gpBoxFuncKey.TabIndex = 42
        Me.gpBoxFuncKey.TabStop = False
        Me.gpBoxFuncKey.Text = "Function Keys Settings"
        Me.lblFuncKey_F2_Details.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F2_Details.Location = New System.Drawing.Point(136, 48)
        Me.lblFuncKey_F2_Details.Name = "lblFuncKey_F2_Details"
        Me.lblFuncKey_F2_Details.Size = New System.Drawing.Size(72, 16)
        Me.lblFuncKey_F2_Details.TabIndex = 46
        Me.lblFuncKey_F2_Details.Text = "Disabled"
        Me.lblFuncKey_F5_Details.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F5_Details.Location = New System.Drawing.Point(336, 23)
        Me.lblFuncKey_F5_Details.Name = "lblFuncKey_F5_Details"
        Me.lblFuncKey_F5_Details.Size = New System.Drawing.Size(72, 16)
        Me.lblFuncKey_F5_Details.TabIndex = 45
        Me.lblFuncKey_F5_Details.Text = "Disabled"
        Me.lblFuncKey_F6_Details.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F6_Details.Location = New System.Drawing.Point(336, 48)
        Me.lblFuncKey_F6_Details.Name = "lblFuncKey_F6_Details"
        Me.lblFuncKey_F6_Details.Size = New System.Drawing.Size(72, 16)
        Me.lblFuncKey_F6_Details.TabIndex = 44
        Me.lblFuncKey_F6_Details.Text = "Disabled"
        Me.lblFuncKey_F6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F6.Location = New System.Drawing.Point(224, 48)
        Me.lblFuncKey_F6.Name = "lblFuncKey_F6"
        Me.lblFuncKey_F6.Size = New System.Drawing.Size(104, 16)
        Me.lblFuncKey_F6.TabIndex = 3
        Me.lblFuncKey_F6.Text = "Function Key - F6"
        Me.lblFuncKey_F5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F5.Location = New System.Drawing.Point(224, 24)
        Me.lblFuncKey_F5.Name = "lblFuncKey_F5"
        Me.lblFuncKey_F5.Size = New System.Drawing.Size(104, 16)
        Me.lblFuncKey_F5.TabIndex = 2
        Me.lblFuncKey_F5.Text = "Function Key - F5"
        Me.lblFuncKey_F2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F2.Location = New System.Drawing.Point(24, 48)
        Me.lblFuncKey_F2.Name = "lblFuncKey_F2"
        Me.lblFuncKey_F2.Size = New System.Drawing.Size(104, 16)
        Me.lblFuncKey_F2.TabIndex = 1
        Me.lblFuncKey_F2.Text = "Function Key - F2"
        Me.lblFuncKey_F1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F1.Location = New System.Drawing.Point(24, 24)
        Me.lblFuncKey_F1.Name = "lblFuncKey_F1"
        Me.lblFuncKey_F1.Size = New System.Drawing.Size(104, 16)
        Me.lblFuncKey_F1.TabIndex = 0
        Me.lblFuncKey_F1.Text = "Function Key - F1"
        Me.lblFuncKey_F1_Details.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey_F1_Details.Location = New System.Drawing.Point(136, 23)
        Me.lblFuncKey_F1_Details.Name = "lblFuncKey_F1_Details"
        Me.lblFuncKey_F1_Details.Size = New System.Drawing.Size(72, 16)
        Me.lblFuncKey_F1_Details.TabIndex = 43
        Me.lblFuncKey_F1_Details.Text = "Disabled"
        Me.lblFuncKey.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFuncKey.Location = New System.Drawing.Point(8, 8)
        Me.lblFuncKey.Name = "lblFuncKey"
        Me.lblFuncKey.Size = New System.Drawing.Size(280, 40)
        Me.lblFuncKey.TabIndex = 41
        Me.lblFuncKey.Text = "Special Function Keys"
        Me.tabALSO.Controls.Add(Me.btnALSO_ALRemove)
        Me.tabALSO.Controls.Add(Me.btnALSO_ALAmend)
        Me.tabALSO.Controls.Add(Me.lblALSO_ALCondition)
        Me.tabALSO.Controls.Add(Me.btnALSO_SORemove)
        Me.tabALSO.Controls.Add(Me.btnALSO_SOAmend)
        Me.tabALSO.Controls.Add(Me.lblALSO_SOOrder)
        Me.tabALSO.Controls.Add(Me.fgALSO_AL)
        Me.tabALSO.Controls.Add(Me.fgALSO_SO)
        Me.tabALSO.Controls.Add(Me.gpBoxALSO_AL)
        Me.tabALSO.Controls.Add(Me.lblALSO_SO)
        Me.tabALSO.Controls.Add(Me.lblALSO_AL)
        Me.tabALSO.Controls.Add(Me.gpBoxALSO_SO)
        Me.tabALSO.Location = New System.Drawing.Point(4, 44)
        Me.tabALSO.Name = "tabALSO"
        Me.tabALSO.Size = New System.Drawing.Size(656, 496)
        Me.tabALSO.TabIndex = 7
        Me.tabALSO.Text = "Alert + SO"
        Me.btnALSO_ALRemove.Location = New System.Drawing.Point(216, 264)
        Me.btnALSO_ALRemove.Name = "btnALSO_ALRemove"
        Me.btnALSO_ALRemove.Size = New System.Drawing.Size(80, 24)
        Me.btnALSO_ALRemove.TabIndex = 52
        Me.btnALSO_ALRemove.Text = "Remove"
        Me.btnALSO_ALAmend.Location = New System.Drawing.Point(128, 264)
        Me.btnALSO_ALAmend.Name = "btnALSO_ALAmend"
        Me.btnALSO_ALAmend.Size = New System.Drawing.Size(80, 24)
        Me.btnALSO_ALAmend.TabIndex = 51
        Me.btnALSO_ALAmend.Text = "Amend"
        Me.lblALSO_ALCondition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblALSO_ALCondition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblALSO_ALCondition.Location = New System.Drawing.Point(16, 264)
        Me.lblALSO_ALCondition.Name = "lblALSO_ALCondition"
        Me.lblALSO_ALCondition.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_ALCondition.TabIndex = 50
        Me.lblALSO_ALCondition.Text = "Condition"
        Me.btnALSO_SORemove.Location = New System.Drawing.Point(528, 264)
        Me.btnALSO_SORemove.Name = "btnALSO_SORemove"
        Me.btnALSO_SORemove.Size = New System.Drawing.Size(80, 24)
        Me.btnALSO_SORemove.TabIndex = 49
        Me.btnALSO_SORemove.Text = "Remove"
        Me.btnALSO_SOAmend.Location = New System.Drawing.Point(440, 264)
        Me.btnALSO_SOAmend.Name = "btnALSO_SOAmend"
        Me.btnALSO_SOAmend.Size = New System.Drawing.Size(80, 24)
        Me.btnALSO_SOAmend.TabIndex = 48
        Me.btnALSO_SOAmend.Text = "Amend"
        Me.lblALSO_SOOrder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblALSO_SOOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblALSO_SOOrder.Location = New System.Drawing.Point(328, 264)
        Me.lblALSO_SOOrder.Name = "lblALSO_SOOrder"
        Me.lblALSO_SOOrder.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_SOOrder.TabIndex = 47
        Me.lblALSO_SOOrder.Text = "Order"
        Me.fgALSO_AL.ContainingControl = Me
        Me.fgALSO_AL.Location = New System.Drawing.Point(8, 288)
        Me.fgALSO_AL.Name = "fgALSO_AL"
        Me.fgALSO_AL.OcxState = CType(resources.GetObject("fgALSO_AL.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgALSO_AL.Size = New System.Drawing.Size(312, 192)
        Me.fgALSO_AL.TabIndex = 46
        Me.fgALSO_SO.ContainingControl = Me
        Me.fgALSO_SO.Location = New System.Drawing.Point(320, 288)
        Me.fgALSO_SO.Name = "fgALSO_SO"
        Me.fgALSO_SO.OcxState = CType(resources.GetObject("fgALSO_SO.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgALSO_SO.Size = New System.Drawing.Size(312, 192)
        Me.fgALSO_SO.TabIndex = 45
        Me.gpBoxALSO_AL.Controls.Add(Me.VScrollBarALSO_ALPrice)
        Me.gpBoxALSO_AL.Controls.Add(Me.btnALSO_ALSearchAC)
        Me.gpBoxALSO_AL.Controls.Add(Me.btnALSO_ALSearchContract)
        Me.gpBoxALSO_AL.Controls.Add(Me.cboALSO_ALPriceType)
        Me.gpBoxALSO_AL.Controls.Add(Me.btnALSO_ALAdd)
        Me.gpBoxALSO_AL.Controls.Add(Me.cboALSO_ALAC)
        Me.gpBoxALSO_AL.Controls.Add(Me.txtALSO_ALPrice)
        Me.gpBoxALSO_AL.Controls.Add(Me.txtALSO_ALContract)
        Me.gpBoxALSO_AL.Controls.Add(Me.cboALSO_ALCompare)
        Me.gpBoxALSO_AL.Controls.Add(Me.lblALSO_ALCompare)
        Me.gpBoxALSO_AL.Controls.Add(Me.lblALSO_ALPrice)
        Me.gpBoxALSO_AL.Controls.Add(Me.lblALSO_ALAC)
        Me.gpBoxALSO_AL.Controls.Add(Me.lblALSO_ALPriceType)
        Me.gpBoxALSO_AL.Controls.Add(Me.lblALSO_ALContract)
        Me.gpBoxALSO_AL.Location = New System.Drawing.Point(24, 48)
        Me.gpBoxALSO_AL.Name = "gpBoxALSO_AL"
        Me.gpBoxALSO_AL.Size = New System.Drawing.Size(256, 200)
        Me.gpBoxALSO_AL.TabIndex = 44
        Me.gpBoxALSO_AL.TabStop = False
        Me.gpBoxALSO_AL.Text = "Condition"
        Me.VScrollBarALSO_ALPrice.Location = New System.Drawing.Point(224, 104)
        Me.VScrollBarALSO_ALPrice.Name = "VScrollBarALSO_ALPrice"
        Me.VScrollBarALSO_ALPrice.Size = New System.Drawing.Size(20, 24)
        Me.VScrollBarALSO_ALPrice.TabIndex = 55
        Me.btnALSO_ALSearchAC.Location = New System.Drawing.Point(222, 132)
        Me.btnALSO_ALSearchAC.Name = "btnALSO_ALSearchAC"
        Me.btnALSO_ALSearchAC.Size = New System.Drawing.Size(22, 22)
        Me.btnALSO_ALSearchAC.TabIndex = 54
        Me.btnALSO_ALSearchAC.Text = "S"
        Me.btnALSO_ALSearchContract.Location = New System.Drawing.Point(222, 20)
        Me.btnALSO_ALSearchContract.Name = "btnALSO_ALSearchContract"
        Me.btnALSO_ALSearchContract.Size = New System.Drawing.Size(22, 22)
        Me.btnALSO_ALSearchContract.TabIndex = 6
        Me.btnALSO_ALSearchContract.Text = "S"
        Me.cboALSO_ALPriceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboALSO_ALPriceType.Location = New System.Drawing.Point(124, 48)
        Me.cboALSO_ALPriceType.Name = "cboALSO_ALPriceType"
        Me.cboALSO_ALPriceType.Size = New System.Drawing.Size(120, 23)
        Me.cboALSO_ALPriceType.TabIndex = 2
        Me.btnALSO_ALAdd.Location = New System.Drawing.Point(128, 168)
        Me.btnALSO_ALAdd.Name = "btnALSO_ALAdd"
        Me.btnALSO_ALAdd.Size = New System.Drawing.Size(112, 24)
        Me.btnALSO_ALAdd.TabIndex = 51
        Me.btnALSO_ALAdd.Text = "Add and Save"
        Me.cboALSO_ALAC.Location = New System.Drawing.Point(124, 132)
        Me.cboALSO_ALAC.Name = "cboALSO_ALAC"
        Me.cboALSO_ALAC.Size = New System.Drawing.Size(96, 23)
        Me.cboALSO_ALAC.TabIndex = 5
        Me.txtALSO_ALPrice.Location = New System.Drawing.Point(124, 104)
        Me.txtALSO_ALPrice.Name = "txtALSO_ALPrice"
        Me.txtALSO_ALPrice.Size = New System.Drawing.Size(96, 21)
        Me.txtALSO_ALPrice.TabIndex = 4
        Me.txtALSO_ALPrice.Text = ""
        Me.txtALSO_ALContract.Location = New System.Drawing.Point(124, 20)
        Me.txtALSO_ALContract.Name = "txtALSO_ALContract"
        Me.txtALSO_ALContract.Size = New System.Drawing.Size(96, 21)
        Me.txtALSO_ALContract.TabIndex = 1
        Me.txtALSO_ALContract.Text = ""
        Me.cboALSO_ALCompare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboALSO_ALCompare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboALSO_ALCompare.Location = New System.Drawing.Point(124, 76)
        Me.cboALSO_ALCompare.Name = "cboALSO_ALCompare"
        Me.cboALSO_ALCompare.Size = New System.Drawing.Size(120, 24)
        Me.cboALSO_ALCompare.TabIndex = 3
        Me.lblALSO_ALCompare.Location = New System.Drawing.Point(16, 80)
        Me.lblALSO_ALCompare.Name = "lblALSO_ALCompare"
        Me.lblALSO_ALCompare.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_ALCompare.TabIndex = 14
        Me.lblALSO_ALCompare.Text = "Compare"
        Me.lblALSO_ALPrice.Location = New System.Drawing.Point(16, 108)
        Me.lblALSO_ALPrice.Name = "lblALSO_ALPrice"
        Me.lblALSO_ALPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_ALPrice.TabIndex = 13
        Me.lblALSO_ALPrice.Text = "Limit Price"
        Me.lblALSO_ALAC.Location = New System.Drawing.Point(16, 136)
        Me.lblALSO_ALAC.Name = "lblALSO_ALAC"
        Me.lblALSO_ALAC.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_ALAC.TabIndex = 12
        Me.lblALSO_ALAC.Text = "A/C"
        Me.lblALSO_ALPriceType.Location = New System.Drawing.Point(16, 52)
        Me.lblALSO_ALPriceType.Name = "lblALSO_ALPriceType"
        Me.lblALSO_ALPriceType.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_ALPriceType.TabIndex = 11
        Me.lblALSO_ALPriceType.Text = "B / A / L"
        Me.lblALSO_ALContract.Location = New System.Drawing.Point(16, 24)
        Me.lblALSO_ALContract.Name = "lblALSO_ALContract"
        Me.lblALSO_ALContract.Size = New System.Drawing.Size(80, 16)
        Me.lblALSO_ALContract.TabIndex = 10
        Me.lblALSO_ALContract.Text = "Contract"
        Me.lblALSO_SO.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblALSO_SO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblALSO_SO.Location = New System.Drawing.Point(344, 8)
        Me.lblALSO_SO.Name = "lblALSO_SO"
        Me.lblALSO_SO.Size = New System.Drawing.Size(168, 40)
        Me.lblALSO_SO.TabIndex = 43
        Me.lblALSO_SO.Text = "Stored Order"
        Me.lblALSO_AL.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblALSO_AL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblALSO_AL.Location = New System.Drawing.Point(8, 8)
        Me.lblALSO_AL.Name = "lblALSO_AL"
        Me.lblALSO_AL.Size = New System.Drawing.Size(168, 40)
        Me.lblALSO_AL.TabIndex = 42
        Me.lblALSO_AL.Text = "Alert"
        Me.gpBoxALSO_SO.Controls.Add(Me.VScrollBarALSO_SOPrice)
        Me.gpBoxALSO_SO.Controls.Add(Me.VScrollBarALSO_SOQuantity)
        Me.gpBoxALSO_SO.Controls.Add(Me.btnALSO_SOSearchAC)
        Me.gpBoxALSO_SO.Controls.Add(Me.btnALSO_SOSearchContract)
    End Sub
#End Region

End Class
