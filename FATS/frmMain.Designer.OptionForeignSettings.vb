Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports system.IO
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()

        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        '
        'lblMarketData_IndEquity
        '
        Me.lblMarketData_IndEquity.Size = New System.Drawing.Size(104, 16)
        Me.lblMarketData_IndEquity.TabIndex = 49
        Me.lblMarketData_IndEquity.Text = "Indicative Equity"
        Me.lblMarketData_IndEquity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fgMarketData_PLEquity
        '
        Me.fgMarketData_PLEquity.ContainingControl = Me
        Me.fgMarketData_PLEquity.Location = New System.Drawing.Point(488, 328)
        Me.fgMarketData_PLEquity.Name = "fgMarketData_PLEquity"
        Me.fgMarketData_PLEquity.OcxState = CType(resources.GetObject("fgMarketData_PLEquity.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgMarketData_PLEquity.Size = New System.Drawing.Size(160, 165)
        Me.fgMarketData_PLEquity.TabIndex = 48
        '
        'fgOpenInterest
        '
        Me.fgOpenInterest.ContainingControl = Me
        Me.fgOpenInterest.Location = New System.Drawing.Point(224, 272)
        Me.fgOpenInterest.Name = "fgOpenInterest"
        Me.fgOpenInterest.OcxState = CType(resources.GetObject("fgOpenInterest.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgOpenInterest.Size = New System.Drawing.Size(427, 19)
        Me.fgOpenInterest.TabIndex = 47
        '
        'lblMarketData
        '
        Me.lblMarketData.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarketData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarketData.Location = New System.Drawing.Point(8, 8)
        Me.lblMarketData.Name = "lblMarketData"
        Me.lblMarketData.Size = New System.Drawing.Size(144, 24)
        Me.lblMarketData.TabIndex = 40
        Me.lblMarketData.Text = "Market Data"
        '
        'fgMarketData
        '
        Me.fgMarketData.ContainingControl = Me
        Me.fgMarketData.Location = New System.Drawing.Point(0, 53)
        Me.fgMarketData.Name = "fgMarketData"
        Me.fgMarketData.OcxState = CType(resources.GetObject("fgMarketData.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgMarketData.Size = New System.Drawing.Size(656, 219)
        Me.fgMarketData.TabIndex = 39
        '
        'btnMarketData_AvgSearchAC
        '
        Me.btnMarketData_AvgSearchAC.Location = New System.Drawing.Point(160, 296)
        Me.btnMarketData_AvgSearchAC.Name = "btnMarketData_AvgSearchAC"
        Me.btnMarketData_AvgSearchAC.Size = New System.Drawing.Size(20, 20)
        Me.btnMarketData_AvgSearchAC.TabIndex = 42
        Me.btnMarketData_AvgSearchAC.Text = "S"
        '
        'panelPowerBarB3
        '
        Me.panelPowerBarB3.BackColor = System.Drawing.Color.Red
        Me.panelPowerBarB3.Location = New System.Drawing.Point(200, 16)
        Me.panelPowerBarB3.Name = "panelPowerBarB3"
        Me.panelPowerBarB3.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarB3.TabIndex = 51
        '
        'panelPowerBarB2
        '
        Me.panelPowerBarB2.BackColor = System.Drawing.Color.Red
        Me.panelPowerBarB2.Location = New System.Drawing.Point(220, 16)
        Me.panelPowerBarB2.Name = "panelPowerBarB2"
        Me.panelPowerBarB2.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarB2.TabIndex = 52
        '
        'panelPowerBarB1
        '
        Me.panelPowerBarB1.BackColor = System.Drawing.Color.Red
        Me.panelPowerBarB1.Location = New System.Drawing.Point(240, 16)
        Me.panelPowerBarB1.Name = "panelPowerBarB1"
        Me.panelPowerBarB1.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarB1.TabIndex = 53
        '
        'panelPowerBarA5
        '
        Me.panelPowerBarA5.BackColor = System.Drawing.Color.Blue
        Me.panelPowerBarA5.Location = New System.Drawing.Point(340, 16)
        Me.panelPowerBarA5.Name = "panelPowerBarA5"
        Me.panelPowerBarA5.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarA5.TabIndex = 54
        '
        'panelPowerBarA4
        '
        Me.panelPowerBarA4.BackColor = System.Drawing.Color.Blue
        Me.panelPowerBarA4.Location = New System.Drawing.Point(320, 16)
        Me.panelPowerBarA4.Name = "panelPowerBarA4"
        Me.panelPowerBarA4.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarA4.TabIndex = 55
        '
        'panelPowerBarA3
        '
        Me.panelPowerBarA3.BackColor = System.Drawing.Color.Blue
        Me.panelPowerBarA3.Location = New System.Drawing.Point(300, 16)
        Me.panelPowerBarA3.Name = "panelPowerBarA3"
        Me.panelPowerBarA3.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarA3.TabIndex = 56
        '
        'panelPowerBarA2
        '
        Me.panelPowerBarA2.BackColor = System.Drawing.Color.Blue
        Me.panelPowerBarA2.Location = New System.Drawing.Point(280, 16)
        Me.panelPowerBarA2.Name = "panelPowerBarA2"
        Me.panelPowerBarA2.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarA2.TabIndex = 57
        '
        'panelPowerBarA1
        '
        Me.panelPowerBarA1.BackColor = System.Drawing.Color.Blue
        Me.panelPowerBarA1.Location = New System.Drawing.Point(260, 16)
        Me.panelPowerBarA1.Name = "panelPowerBarA1"
        Me.panelPowerBarA1.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarA1.TabIndex = 58
        '
        'panelPowerBarB5
        '
        Me.panelPowerBarB5.BackColor = System.Drawing.Color.Red
        Me.panelPowerBarB5.Location = New System.Drawing.Point(160, 16)
        Me.panelPowerBarB5.Name = "panelPowerBarB5"
        Me.panelPowerBarB5.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarB5.TabIndex = 49
        '
        'panelPowerBarB4
        '
        Me.panelPowerBarB4.BackColor = System.Drawing.Color.Red
        Me.panelPowerBarB4.Location = New System.Drawing.Point(180, 16)
        Me.panelPowerBarB4.Name = "panelPowerBarB4"
        Me.panelPowerBarB4.Size = New System.Drawing.Size(20, 28)
        Me.panelPowerBarB4.TabIndex = 50
        '
        'panelPowerBarBox
        '
        Me.panelPowerBarBox.BackColor = System.Drawing.SystemColors.Control
        Me.panelPowerBarBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPowerBarBox.Location = New System.Drawing.Point(159, 15)
        Me.panelPowerBarBox.Name = "panelPowerBarBox"
        Me.panelPowerBarBox.Size = New System.Drawing.Size(202, 30)
        Me.panelPowerBarBox.TabIndex = 63
        '
        'LabUpdateTimeTitle
        '
        Me.LabUpdateTimeTitle.Location = New System.Drawing.Point(4, 39)
        Me.LabUpdateTimeTitle.Name = "LabUpdateTimeTitle"
        Me.LabUpdateTimeTitle.Size = New System.Drawing.Size(64, 16)
        Me.LabUpdateTimeTitle.TabIndex = 73
        Me.LabUpdateTimeTitle.Text = "更新時間 :"
        Me.LabUpdateTimeTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabUpdateTime
        '
        Me.LabUpdateTime.Location = New System.Drawing.Point(72, 39)
        Me.LabUpdateTime.Name = "LabUpdateTime"
        Me.LabUpdateTime.Size = New System.Drawing.Size(64, 16)
        Me.LabUpdateTime.TabIndex = 73
        '
        'tabOption
        '
        Me.tabOption.Controls.Add(Me.btnOpt_Clear)
        Me.tabOption.Controls.Add(Me.lblOpt_Year)
        Me.tabOption.Controls.Add(Me.lblOpt_CurrentContract)
        Me.tabOption.Controls.Add(Me.fgOpt_PriceGrid)
        Me.tabOption.Controls.Add(Me.fgOpt_Price)
        Me.tabOption.Controls.Add(Me.btnOpt_Calculate)
        Me.tabOption.Controls.Add(Me.cboOpt_Page)
        Me.tabOption.Controls.Add(Me.btnOpt_Show)
        Me.tabOption.Controls.Add(Me.cboOpt_MonthYear)
        Me.tabOption.Controls.Add(Me.lblOpt_Month)
        Me.tabOption.Controls.Add(Me.cboOpt_Cont)
        Me.tabOption.Controls.Add(Me.lblOpt_Contract)
        Me.tabOption.Controls.Add(Me.lblOption)
        Me.tabOption.Location = New System.Drawing.Point(4, 44)
        Me.tabOption.Name = "tabOption"
        Me.tabOption.Size = New System.Drawing.Size(656, 496)
        Me.tabOption.TabIndex = 1
        Me.tabOption.Text = "Option"
        '
        'btnOpt_Clear
        '
        Me.btnOpt_Clear.Location = New System.Drawing.Point(464, 48)
        Me.btnOpt_Clear.Name = "btnOpt_Clear"
        Me.btnOpt_Clear.Size = New System.Drawing.Size(72, 23)
        Me.btnOpt_Clear.TabIndex = 37
        Me.btnOpt_Clear.Text = "Clear"
        '
        'lblOpt_Year
        '
        Me.lblOpt_Year.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpt_Year.Location = New System.Drawing.Point(224, 48)
        Me.lblOpt_Year.Name = "lblOpt_Year"
        Me.lblOpt_Year.Size = New System.Drawing.Size(40, 16)
        Me.lblOpt_Year.TabIndex = 36
        Me.lblOpt_Year.Text = "Year"
        '
        'lblOpt_CurrentContract
        '
        Me.lblOpt_CurrentContract.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpt_CurrentContract.Location = New System.Drawing.Point(160, 16)
        Me.lblOpt_CurrentContract.Name = "lblOpt_CurrentContract"
        Me.lblOpt_CurrentContract.Size = New System.Drawing.Size(152, 24)
        Me.lblOpt_CurrentContract.TabIndex = 34
        Me.lblOpt_CurrentContract.Text = "-"
        '
        'fgOpt_PriceGrid
        '
        Me.fgOpt_PriceGrid.ContainingControl = Me
        Me.fgOpt_PriceGrid.Location = New System.Drawing.Point(0, 120)
        Me.fgOpt_PriceGrid.Name = "fgOpt_PriceGrid"
        Me.fgOpt_PriceGrid.OcxState = CType(resources.GetObject("fgOpt_PriceGrid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgOpt_PriceGrid.Size = New System.Drawing.Size(648, 360)
        Me.fgOpt_PriceGrid.TabIndex = 33
        '
        'fgOpt_Price
        '
        Me.fgOpt_Price.ContainingControl = Me
        Me.fgOpt_Price.Location = New System.Drawing.Point(0, 80)
        Me.fgOpt_Price.Name = "fgOpt_Price"
        Me.fgOpt_Price.OcxState = CType(resources.GetObject("fgOpt_Price.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgOpt_Price.Size = New System.Drawing.Size(648, 39)
        Me.fgOpt_Price.TabIndex = 32
        '
        'btnOpt_Calculate
        '
        Me.btnOpt_Calculate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpt_Calculate.Location = New System.Drawing.Point(552, 48)
        Me.btnOpt_Calculate.Name = "btnOpt_Calculate"
        Me.btnOpt_Calculate.Size = New System.Drawing.Size(96, 23)
        Me.btnOpt_Calculate.TabIndex = 31
        Me.btnOpt_Calculate.Text = "Calculate"
        '
        'cboOpt_Page
        '
        Me.cboOpt_Page.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOpt_Page.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOpt_Page.ItemHeight = 15
        Me.cboOpt_Page.Location = New System.Drawing.Point(552, 16)
        Me.cboOpt_Page.Name = "cboOpt_Page"
        Me.cboOpt_Page.Size = New System.Drawing.Size(96, 23)
        Me.cboOpt_Page.TabIndex = 30
        '
        'btnOpt_Show
        '
        Me.btnOpt_Show.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpt_Show.Location = New System.Drawing.Point(384, 48)
        Me.btnOpt_Show.Name = "btnOpt_Show"
        Me.btnOpt_Show.Size = New System.Drawing.Size(72, 24)
        Me.btnOpt_Show.TabIndex = 29
        Me.btnOpt_Show.Text = "Show"
        '
        'cboOpt_MonthYear
        '
        Me.cboOpt_MonthYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOpt_MonthYear.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOpt_MonthYear.ItemHeight = 15
        Me.cboOpt_MonthYear.Location = New System.Drawing.Point(264, 48)
        Me.cboOpt_MonthYear.Name = "cboOpt_MonthYear"
        Me.cboOpt_MonthYear.Size = New System.Drawing.Size(104, 23)
        Me.cboOpt_MonthYear.TabIndex = 28
        '
        'lblOpt_Month
        '
        Me.lblOpt_Month.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpt_Month.Location = New System.Drawing.Point(176, 48)
        Me.lblOpt_Month.Name = "lblOpt_Month"
        Me.lblOpt_Month.Size = New System.Drawing.Size(48, 16)
        Me.lblOpt_Month.TabIndex = 27
        Me.lblOpt_Month.Text = "Month"
        '
        'cboOpt_Cont
        '
        Me.cboOpt_Cont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOpt_Cont.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOpt_Cont.ItemHeight = 15
        Me.cboOpt_Cont.Location = New System.Drawing.Point(64, 48)
        Me.cboOpt_Cont.Name = "cboOpt_Cont"
        Me.cboOpt_Cont.Size = New System.Drawing.Size(96, 23)
        Me.cboOpt_Cont.TabIndex = 26
        '
        'lblOpt_Contract
        '
        Me.lblOpt_Contract.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpt_Contract.Location = New System.Drawing.Point(8, 48)
        Me.lblOpt_Contract.Name = "lblOpt_Contract"
        Me.lblOpt_Contract.Size = New System.Drawing.Size(80, 16)
        Me.lblOpt_Contract.TabIndex = 25
        Me.lblOpt_Contract.Text = "Contract"
        '
        'lblOption
        '
        Me.lblOption.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOption.Location = New System.Drawing.Point(8, 8)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(144, 40)
        Me.lblOption.TabIndex = 24
        Me.lblOption.Text = "Option"
        '
        'tabForeignFutures
        '
        Me.tabForeignFutures.Controls.Add(Me.ButStopFFPrice)
        Me.tabForeignFutures.Controls.Add(Me.butRecFFPrice)
        Me.tabForeignFutures.Controls.Add(Me.btn_FFChartShow)
        Me.tabForeignFutures.Controls.Add(Me.lblFF_notTradable)
        Me.tabForeignFutures.Controls.Add(Me.btnFF_OSE)
        Me.tabForeignFutures.Controls.Add(Me.btnFF_TOCOM)
        Me.tabForeignFutures.Controls.Add(Me.btnFF_LIFFE)
        Me.tabForeignFutures.Controls.Add(Me.btnFF_IPE)
        Me.tabForeignFutures.Controls.Add(Me.btnFF_CBOT)
        Me.tabForeignFutures.Controls.Add(Me.btnFF_CME)
        Me.tabForeignFutures.Controls.Add(Me.btnFF_SIMEX)
        Me.tabForeignFutures.Controls.Add(Me.gpBoxFF_UserDefine)
        Me.tabForeignFutures.Controls.Add(Me.gpBoxFF_Default)
        Me.tabForeignFutures.Controls.Add(Me.lblFF_Default)
        Me.tabForeignFutures.Controls.Add(Me.lblForeignFutures)
        Me.tabForeignFutures.Controls.Add(Me.fgFF_Price)
        Me.tabForeignFutures.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabForeignFutures.Location = New System.Drawing.Point(4, 44)
        Me.tabForeignFutures.Name = "tabForeignFutures"
        Me.tabForeignFutures.Size = New System.Drawing.Size(656, 496)
        Me.tabForeignFutures.TabIndex = 2
        Me.tabForeignFutures.Text = "Foreign Futures"
        '
        'ButStopFFPrice
        '
        Me.ButStopFFPrice.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ButStopFFPrice.Location = New System.Drawing.Point(256, 56)
        Me.ButStopFFPrice.Name = "ButStopFFPrice"
        Me.ButStopFFPrice.Size = New System.Drawing.Size(120, 32)
        Me.ButStopFFPrice.TabIndex = 109
        Me.ButStopFFPrice.Text = "暫停外期報價"
        Me.ButStopFFPrice.Visible = False
        '
        'butRecFFPrice
        '
        Me.butRecFFPrice.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.butRecFFPrice.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butRecFFPrice.Location = New System.Drawing.Point(216, 220)
        Me.butRecFFPrice.Name = "butRecFFPrice"
        Me.butRecFFPrice.Size = New System.Drawing.Size(208, 76)
        Me.butRecFFPrice.TabIndex = 108
        Me.butRecFFPrice.Text = "Start to receive FF Price"
        Me.butRecFFPrice.Visible = False
        '
        'btn_FFChartShow
        '
        Me.btn_FFChartShow.Location = New System.Drawing.Point(224, 12)
        Me.btn_FFChartShow.Name = "btn_FFChartShow"
        Me.btn_FFChartShow.Size = New System.Drawing.Size(80, 24)
        Me.btn_FFChartShow.TabIndex = 107
        Me.btn_FFChartShow.Text = "Chart"
        '
        'lblFF_notTradable
        '
        Me.lblFF_notTradable.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFF_notTradable.Location = New System.Drawing.Point(140, 116)
        Me.lblFF_notTradable.Name = "lblFF_notTradable"
        Me.lblFF_notTradable.Size = New System.Drawing.Size(656, 432)
        Me.lblFF_notTradable.TabIndex = 106
        Me.lblFF_notTradable.Text = "Not Tradable"
        Me.lblFF_notTradable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFF_OSE
        '
        Me.btnFF_OSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_OSE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_OSE.Location = New System.Drawing.Point(248, 224)
        Me.btnFF_OSE.Name = "btnFF_OSE"
        Me.btnFF_OSE.Size = New System.Drawing.Size(58, 22)
        Me.btnFF_OSE.TabIndex = 84
        Me.btnFF_OSE.Text = "Btn7"
        Me.btnFF_OSE.Visible = False
        '
        'btnFF_TOCOM
        '
        Me.btnFF_TOCOM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_TOCOM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_TOCOM.Location = New System.Drawing.Point(220, 208)
        Me.btnFF_TOCOM.Name = "btnFF_TOCOM"
        Me.btnFF_TOCOM.Size = New System.Drawing.Size(58, 22)
        Me.btnFF_TOCOM.TabIndex = 25
        Me.btnFF_TOCOM.Text = "Btn6"
        Me.btnFF_TOCOM.Visible = False
        '
        'btnFF_LIFFE
        '
        Me.btnFF_LIFFE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_LIFFE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_LIFFE.Location = New System.Drawing.Point(188, 196)
        Me.btnFF_LIFFE.Name = "btnFF_LIFFE"
        Me.btnFF_LIFFE.Size = New System.Drawing.Size(58, 22)
        Me.btnFF_LIFFE.TabIndex = 24
        Me.btnFF_LIFFE.Text = "Btn5"
        Me.btnFF_LIFFE.Visible = False
        '
        'btnFF_IPE
        '
        Me.btnFF_IPE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_IPE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_IPE.Location = New System.Drawing.Point(156, 180)
        Me.btnFF_IPE.Name = "btnFF_IPE"
        Me.btnFF_IPE.Size = New System.Drawing.Size(58, 22)
        Me.btnFF_IPE.TabIndex = 23
        Me.btnFF_IPE.Text = "Btn4"
        Me.btnFF_IPE.Visible = False
        '
        'btnFF_CBOT
        '
        Me.btnFF_CBOT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_CBOT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_CBOT.Location = New System.Drawing.Point(128, 168)
        Me.btnFF_CBOT.Name = "btnFF_CBOT"
        Me.btnFF_CBOT.Size = New System.Drawing.Size(56, 20)
        Me.btnFF_CBOT.TabIndex = 22
        Me.btnFF_CBOT.Text = "Btn3"
        Me.btnFF_CBOT.Visible = False
        '
        'btnFF_CME
        '
        Me.btnFF_CME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_CME.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_CME.Location = New System.Drawing.Point(96, 152)
        Me.btnFF_CME.Name = "btnFF_CME"
        Me.btnFF_CME.Size = New System.Drawing.Size(58, 22)
        Me.btnFF_CME.TabIndex = 21
        Me.btnFF_CME.Text = "Btn2"
        Me.btnFF_CME.Visible = False
        '
        'btnFF_SIMEX
        '
        Me.btnFF_SIMEX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_SIMEX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_SIMEX.Location = New System.Drawing.Point(64, 136)
        Me.btnFF_SIMEX.Name = "btnFF_SIMEX"
        Me.btnFF_SIMEX.Size = New System.Drawing.Size(58, 22)
        Me.btnFF_SIMEX.TabIndex = 20
        Me.btnFF_SIMEX.Text = "Btn1"
        Me.btnFF_SIMEX.Visible = False
        '
        'gpBoxFF_UserDefine
        '
        Me.gpBoxFF_UserDefine.Controls.Add(Me.btnFF_SetUser)
        Me.gpBoxFF_UserDefine.Controls.Add(Me.btnFF_ShowUser)
        Me.gpBoxFF_UserDefine.Controls.Add(Me.cboFF_Pages)
        Me.gpBoxFF_UserDefine.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpBoxFF_UserDefine.Location = New System.Drawing.Point(380, 44)
        Me.gpBoxFF_UserDefine.Name = "gpBoxFF_UserDefine"
        Me.gpBoxFF_UserDefine.Size = New System.Drawing.Size(272, 48)
        Me.gpBoxFF_UserDefine.TabIndex = 96
        Me.gpBoxFF_UserDefine.TabStop = False
        Me.gpBoxFF_UserDefine.Text = "User Define"
        '
        'btnFF_SetUser
        '
        Me.btnFF_SetUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_SetUser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_SetUser.Location = New System.Drawing.Point(192, 20)
        Me.btnFF_SetUser.Name = "btnFF_SetUser"
        Me.btnFF_SetUser.Size = New System.Drawing.Size(72, 24)
        Me.btnFF_SetUser.TabIndex = 82
        Me.btnFF_SetUser.Text = "Set"
        '
        'btnFF_ShowUser
        '
        Me.btnFF_ShowUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_ShowUser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_ShowUser.Location = New System.Drawing.Point(8, 20)
        Me.btnFF_ShowUser.Name = "btnFF_ShowUser"
        Me.btnFF_ShowUser.Size = New System.Drawing.Size(72, 24)
        Me.btnFF_ShowUser.TabIndex = 83
        Me.btnFF_ShowUser.Text = "Show"
        '
        'cboFF_Pages
        '
        Me.cboFF_Pages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFF_Pages.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFF_Pages.Location = New System.Drawing.Point(88, 20)
        Me.cboFF_Pages.Name = "cboFF_Pages"
        Me.cboFF_Pages.Size = New System.Drawing.Size(96, 23)
        Me.cboFF_Pages.TabIndex = 81
        '
        'gpBoxFF_Default
        '
        Me.gpBoxFF_Default.Controls.Add(Me.cboFF_DefaultMarket)
        Me.gpBoxFF_Default.Controls.Add(Me.btnFF_ShowDefault)
        Me.gpBoxFF_Default.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpBoxFF_Default.Location = New System.Drawing.Point(4, 44)
        Me.gpBoxFF_Default.Name = "gpBoxFF_Default"
        Me.gpBoxFF_Default.Size = New System.Drawing.Size(368, 48)
        Me.gpBoxFF_Default.TabIndex = 95
        Me.gpBoxFF_Default.TabStop = False
        Me.gpBoxFF_Default.Text = "Default"
        '
        'cboFF_DefaultMarket
        '
        Me.cboFF_DefaultMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFF_DefaultMarket.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFF_DefaultMarket.Location = New System.Drawing.Point(104, 20)
        Me.cboFF_DefaultMarket.Name = "cboFF_DefaultMarket"
        Me.cboFF_DefaultMarket.Size = New System.Drawing.Size(256, 23)
        Me.cboFF_DefaultMarket.TabIndex = 84
        '
        'btnFF_ShowDefault
        '
        Me.btnFF_ShowDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFF_ShowDefault.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFF_ShowDefault.Location = New System.Drawing.Point(8, 20)
        Me.btnFF_ShowDefault.Name = "btnFF_ShowDefault"
        Me.btnFF_ShowDefault.Size = New System.Drawing.Size(92, 24)
        Me.btnFF_ShowDefault.TabIndex = 80
        Me.btnFF_ShowDefault.Text = "Show Default"
        '
        'lblFF_Default
        '
        Me.lblFF_Default.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFF_Default.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFF_Default.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFF_Default.Location = New System.Drawing.Point(328, 12)
        Me.lblFF_Default.Name = "lblFF_Default"
        Me.lblFF_Default.Size = New System.Drawing.Size(320, 28)
        Me.lblFF_Default.TabIndex = 79
        Me.lblFF_Default.Text = "Default"
        Me.lblFF_Default.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblForeignFutures
        '
        Me.lblForeignFutures.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForeignFutures.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblForeignFutures.Location = New System.Drawing.Point(8, 8)
        Me.lblForeignFutures.Name = "lblForeignFutures"
        Me.lblForeignFutures.Size = New System.Drawing.Size(204, 40)
        Me.lblForeignFutures.TabIndex = 42
        Me.lblForeignFutures.Text = "Foreign Futures"
        '
        'fgFF_Price
        '
        Me.fgFF_Price.ContainingControl = Me
        Me.fgFF_Price.Location = New System.Drawing.Point(0, 92)
        Me.fgFF_Price.Name = "fgFF_Price"
        Me.fgFF_Price.OcxState = CType(resources.GetObject("fgFF_Price.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgFF_Price.Size = New System.Drawing.Size(656, 384)
        Me.fgFF_Price.TabIndex = 26
        Me.fgFF_Price.Visible = False
        '
        'tabFFPositions
        '
        Me.tabFFPositions.Controls.Add(Me.lblFFP_Line2)
        Me.tabFFPositions.Controls.Add(Me.lblFFP_Line1)
        Me.tabFFPositions.Controls.Add(Me.lblFFP_FFAC)
        Me.tabFFPositions.Controls.Add(Me.lblFFP_notTradable)
        Me.tabFFPositions.Controls.Add(Me.fgFFP_Equity)
        Me.tabFFPositions.Controls.Add(Me.btnFFP_EquityShow)
        Me.tabFFPositions.Controls.Add(Me.lblFFP_AvgAC)
        Me.tabFFPositions.Controls.Add(Me.fgFFP_Position)
        Me.tabFFPositions.Controls.Add(Me.btnFFP_AvgSearchAC)
        Me.tabFFPositions.Controls.Add(Me.lblFFP_Equity)
        Me.tabFFPositions.Controls.Add(Me.cboFFP_OptionFutures)
        Me.tabFFPositions.Controls.Add(Me.chkFFP_AvgDayTrade)
        Me.tabFFPositions.Controls.Add(Me.btnFFP_AvgDisplay)
        Me.tabFFPositions.Controls.Add(Me.cboFFP_AvgAC)
        Me.tabFFPositions.Controls.Add(Me.lblForeignFuturesPositions)
        Me.tabFFPositions.Controls.Add(Me.lblFFP_FFIndicator)
        Me.tabFFPositions.Location = New System.Drawing.Point(4, 44)
        Me.tabFFPositions.Name = "tabFFPositions"
        Me.tabFFPositions.Size = New System.Drawing.Size(656, 496)
        Me.tabFFPositions.TabIndex = 14
        Me.tabFFPositions.Text = "F. Futures Positions"
        '
        'lblFFP_Line2
        '
        Me.lblFFP_Line2.BackColor = System.Drawing.Color.Navy
        Me.lblFFP_Line2.Location = New System.Drawing.Point(528, 16)
        Me.lblFFP_Line2.Name = "lblFFP_Line2"
        Me.lblFFP_Line2.Size = New System.Drawing.Size(12, 2)
        Me.lblFFP_Line2.TabIndex = 108
        Me.lblFFP_Line2.Visible = False
        '
        'lblFFP_Line1
        '
        Me.lblFFP_Line1.BackColor = System.Drawing.Color.Navy
        Me.lblFFP_Line1.Location = New System.Drawing.Point(528, 0)
        Me.lblFFP_Line1.Name = "lblFFP_Line1"
        Me.lblFFP_Line1.Size = New System.Drawing.Size(2, 12)
        Me.lblFFP_Line1.TabIndex = 107
        Me.lblFFP_Line1.Visible = False
        '
        'lblFFP_FFAC
        '
        Me.lblFFP_FFAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFFP_FFAC.Location = New System.Drawing.Point(544, 8)
        Me.lblFFP_FFAC.Name = "lblFFP_FFAC"
        Me.lblFFP_FFAC.Size = New System.Drawing.Size(112, 16)
        Me.lblFFP_FFAC.TabIndex = 106
        Me.lblFFP_FFAC.Text = "- NIL -"
        Me.lblFFP_FFAC.Visible = False
        '
        'lblFFP_notTradable
        '
        Me.lblFFP_notTradable.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFFP_notTradable.Location = New System.Drawing.Point(80, 392)
        Me.lblFFP_notTradable.Name = "lblFFP_notTradable"
        Me.lblFFP_notTradable.Size = New System.Drawing.Size(656, 432)
        Me.lblFFP_notTradable.TabIndex = 105
        Me.lblFFP_notTradable.Text = "Not Tradable"
        Me.lblFFP_notTradable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fgFFP_Equity
        '
        Me.fgFFP_Equity.ContainingControl = Me
        Me.fgFFP_Equity.Location = New System.Drawing.Point(6, 340)
        Me.fgFFP_Equity.Name = "fgFFP_Equity"
        Me.fgFFP_Equity.OcxState = CType(resources.GetObject("fgFFP_Equity.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgFFP_Equity.Size = New System.Drawing.Size(644, 136)
        Me.fgFFP_Equity.TabIndex = 104
        '
        'btnFFP_EquityShow
        '
        Me.btnFFP_EquityShow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFFP_EquityShow.Location = New System.Drawing.Point(142, 318)
        Me.btnFFP_EquityShow.Name = "btnFFP_EquityShow"
        Me.btnFFP_EquityShow.Size = New System.Drawing.Size(72, 20)
        Me.btnFFP_EquityShow.TabIndex = 103
        Me.btnFFP_EquityShow.Text = "Show"
        '
        'lblFFP_AvgAC
        '
        Me.lblFFP_AvgAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFFP_AvgAC.Location = New System.Drawing.Point(304, 21)
        Me.lblFFP_AvgAC.Name = "lblFFP_AvgAC"
        Me.lblFFP_AvgAC.Size = New System.Drawing.Size(32, 16)
        Me.lblFFP_AvgAC.TabIndex = 97
        Me.lblFFP_AvgAC.Text = "A / C"
        '
        'fgFFP_Position
        '
        Me.fgFFP_Position.ContainingControl = Me
        Me.fgFFP_Position.Location = New System.Drawing.Point(6, 52)
        Me.fgFFP_Position.Name = "fgFFP_Position"
        Me.fgFFP_Position.OcxState = CType(resources.GetObject("fgFFP_Position.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgFFP_Position.Size = New System.Drawing.Size(644, 264)
        Me.fgFFP_Position.TabIndex = 96
        '
        'btnFFP_AvgSearchAC
        '
        Me.btnFFP_AvgSearchAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFFP_AvgSearchAC.Location = New System.Drawing.Point(432, 18)
        Me.btnFFP_AvgSearchAC.Name = "btnFFP_AvgSearchAC"
        Me.btnFFP_AvgSearchAC.Size = New System.Drawing.Size(20, 20)
        Me.btnFFP_AvgSearchAC.TabIndex = 95
        Me.btnFFP_AvgSearchAC.Text = "S"
        '
        'lblFFP_Equity
        '
        Me.lblFFP_Equity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFFP_Equity.ForeColor = System.Drawing.Color.Green
        Me.lblFFP_Equity.Location = New System.Drawing.Point(6, 320)
        Me.lblFFP_Equity.Name = "lblFFP_Equity"
        Me.lblFFP_Equity.Size = New System.Drawing.Size(104, 16)
        Me.lblFFP_Equity.TabIndex = 102
        Me.lblFFP_Equity.Text = "Indicative Equity"
        Me.lblFFP_Equity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFFP_OptionFutures
        '
        Me.cboFFP_OptionFutures.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFP_OptionFutures.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFFP_OptionFutures.Location = New System.Drawing.Point(512, 28)
        Me.cboFFP_OptionFutures.Name = "cboFFP_OptionFutures"
        Me.cboFFP_OptionFutures.Size = New System.Drawing.Size(96, 23)
        Me.cboFFP_OptionFutures.TabIndex = 101
        Me.cboFFP_OptionFutures.Visible = False
        '
        'chkFFP_AvgDayTrade
        '
        Me.chkFFP_AvgDayTrade.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFFP_AvgDayTrade.Location = New System.Drawing.Point(514, 12)
        Me.chkFFP_AvgDayTrade.Name = "chkFFP_AvgDayTrade"
        Me.chkFFP_AvgDayTrade.Size = New System.Drawing.Size(136, 16)
        Me.chkFFP_AvgDayTrade.TabIndex = 100
        Me.chkFFP_AvgDayTrade.Text = "Show Day Trade Only"
        Me.chkFFP_AvgDayTrade.Visible = False
        '
        'btnFFP_AvgDisplay
        '
        Me.btnFFP_AvgDisplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFFP_AvgDisplay.Location = New System.Drawing.Point(460, 20)
        Me.btnFFP_AvgDisplay.Name = "btnFFP_AvgDisplay"
        Me.btnFFP_AvgDisplay.Size = New System.Drawing.Size(56, 20)
        Me.btnFFP_AvgDisplay.TabIndex = 99
        Me.btnFFP_AvgDisplay.Text = "Display"
        '
        'cboFFP_AvgAC
        '
        Me.cboFFP_AvgAC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFFP_AvgAC.Location = New System.Drawing.Point(336, 16)
        Me.cboFFP_AvgAC.Name = "cboFFP_AvgAC"
        Me.cboFFP_AvgAC.Size = New System.Drawing.Size(96, 24)
        Me.cboFFP_AvgAC.TabIndex = 98
        '
        'lblForeignFuturesPositions
        '
        Me.lblForeignFuturesPositions.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForeignFuturesPositions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblForeignFuturesPositions.Location = New System.Drawing.Point(8, 8)
        Me.lblForeignFuturesPositions.Name = "lblForeignFuturesPositions"
        Me.lblForeignFuturesPositions.Size = New System.Drawing.Size(296, 40)
        Me.lblForeignFuturesPositions.TabIndex = 94
        Me.lblForeignFuturesPositions.Text = "Foreign Futures Positions"
        '
        'lblFFP_FFIndicator
        '
        Me.lblFFP_FFIndicator.Location = New System.Drawing.Point(296, 14)
        Me.lblFFP_FFIndicator.Name = "lblFFP_FFIndicator"
        Me.lblFFP_FFIndicator.Size = New System.Drawing.Size(160, 28)
        Me.lblFFP_FFIndicator.TabIndex = 109
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.btnSettings_MonthCode)
        Me.tabSettings.Controls.Add(Me.gpBoxSettings_AC)
        Me.tabSettings.Controls.Add(Me.gpBoxSettings_EnterOrder)
        Me.tabSettings.Location = New System.Drawing.Point(4, 44)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(656, 496)
        Me.tabSettings.TabIndex = 6
        Me.tabSettings.Text = "Settings"
        '
        'btnSettings_MonthCode
        '
        Me.btnSettings_MonthCode.Location = New System.Drawing.Point(408, 16)
    End Sub

#End Region

End Class
