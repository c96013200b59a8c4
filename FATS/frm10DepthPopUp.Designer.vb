<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm10DepthPopUp
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    Friend WithEvents fgPriceTitle As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents fgPrice As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents fgBidAndAskTitle As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lblBidAskCurrentContract As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents fgBidAndAsk As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents btnDisplayContract As System.Windows.Forms.Button
    Friend WithEvents btnSearchContract As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents TimerRefreshatFormLoad As System.Timers.Timer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm10DepthPopUp))
        Me.fgPriceTitle = New AxVSFlex7N.AxVSFlexGrid
        Me.fgPrice = New AxVSFlex7N.AxVSFlexGrid
        Me.fgBidAndAskTitle = New AxVSFlex7N.AxVSFlexGrid
        Me.lblBidAskCurrentContract = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.fgBidAndAsk = New AxVSFlex7N.AxVSFlexGrid
        Me.btnDisplayContract = New System.Windows.Forms.Button
        Me.btnSearchContract = New System.Windows.Forms.Button
        Me.lblID = New System.Windows.Forms.Label
        Me.TimerRefreshatFormLoad = New System.Timers.Timer
        Me.CBox_OnTop = New System.Windows.Forms.CheckBox
        CType(Me.fgPriceTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgBidAndAskTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgBidAndAsk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerRefreshatFormLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgPriceTitle
        '
        Me.fgPriceTitle.Location = New System.Drawing.Point(0, 28)
        Me.fgPriceTitle.Name = "fgPriceTitle"
        Me.fgPriceTitle.OcxState = CType(resources.GetObject("fgPriceTitle.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgPriceTitle.Size = New System.Drawing.Size(571, 20)
        Me.fgPriceTitle.TabIndex = 83
        '
        'fgPrice
        '
        Me.fgPrice.Location = New System.Drawing.Point(0, 48)
        Me.fgPrice.Name = "fgPrice"
        Me.fgPrice.OcxState = CType(resources.GetObject("fgPrice.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgPrice.Size = New System.Drawing.Size(571, 24)
        Me.fgPrice.TabIndex = 82
        '
        'fgBidAndAskTitle
        '
        Me.fgBidAndAskTitle.Location = New System.Drawing.Point(0, 70)
        Me.fgBidAndAskTitle.Name = "fgBidAndAskTitle"
        Me.fgBidAndAskTitle.OcxState = CType(resources.GetObject("fgBidAndAskTitle.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgBidAndAskTitle.Size = New System.Drawing.Size(568, 26)
        Me.fgBidAndAskTitle.TabIndex = 81
        '
        'lblBidAskCurrentContract
        '
        Me.lblBidAskCurrentContract.BackColor = System.Drawing.SystemColors.Control
        Me.lblBidAskCurrentContract.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBidAskCurrentContract.Location = New System.Drawing.Point(344, 3)
        Me.lblBidAskCurrentContract.Name = "lblBidAskCurrentContract"
        Me.lblBidAskCurrentContract.Size = New System.Drawing.Size(392, 24)
        Me.lblBidAskCurrentContract.TabIndex = 80
        Me.lblBidAskCurrentContract.Text = "..."
        Me.lblBidAskCurrentContract.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(48, 3)
        Me.txtCode.MaxLength = 11
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(88, 20)
        Me.txtCode.TabIndex = 75
        Me.txtCode.Text = ""
        Me.txtCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fgBidAndAsk
        '
        Me.fgBidAndAsk.Location = New System.Drawing.Point(0, 96)
        Me.fgBidAndAsk.Name = "fgBidAndAsk"
        Me.fgBidAndAsk.OcxState = CType(resources.GetObject("fgBidAndAsk.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgBidAndAsk.Size = New System.Drawing.Size(568, 57)
        Me.fgBidAndAsk.TabIndex = 79
        '
        'btnDisplayContract
        '
        Me.btnDisplayContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisplayContract.Location = New System.Drawing.Point(168, 3)
        Me.btnDisplayContract.Name = "btnDisplayContract"
        Me.btnDisplayContract.Size = New System.Drawing.Size(72, 24)
        Me.btnDisplayContract.TabIndex = 78
        Me.btnDisplayContract.Text = "DISPLAY"
        '
        'btnSearchContract
        '
        Me.btnSearchContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchContract.Location = New System.Drawing.Point(140, 3)
        Me.btnSearchContract.Name = "btnSearchContract"
        Me.btnSearchContract.Size = New System.Drawing.Size(20, 24)
        Me.btnSearchContract.TabIndex = 77
        Me.btnSearchContract.Text = "S"
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.Location = New System.Drawing.Point(8, 3)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(40, 19)
        Me.lblID.TabIndex = 76
        Me.lblID.Text = "ID:"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerRefreshatFormLoad
        '
        Me.TimerRefreshatFormLoad.Interval = 2000
        Me.TimerRefreshatFormLoad.SynchronizingObject = Me
        '
        'CBox_OnTop
        '
        Me.CBox_OnTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBox_OnTop.Location = New System.Drawing.Point(248, 6)
        Me.CBox_OnTop.Name = "CBox_OnTop"
        Me.CBox_OnTop.Size = New System.Drawing.Size(88, 21)
        Me.CBox_OnTop.TabIndex = 84
        Me.CBox_OnTop.Text = "視窗置頂"
        '
        'frm10DepthPopUp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(568, 145)
        Me.Controls.Add(Me.CBox_OnTop)
        Me.Controls.Add(Me.fgPriceTitle)
        Me.Controls.Add(Me.fgPrice)
        Me.Controls.Add(Me.fgBidAndAskTitle)
        Me.Controls.Add(Me.lblBidAskCurrentContract)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.fgBidAndAsk)
        Me.Controls.Add(Me.btnDisplayContract)
        Me.Controls.Add(Me.btnSearchContract)
        Me.Controls.Add(Me.lblID)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm10DepthPopUp"
        Me.ShowInTaskbar = False
        Me.Text = "10 Depth PopUp"
        CType(Me.fgPriceTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgBidAndAskTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgBidAndAsk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerRefreshatFormLoad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CBox_OnTop As System.Windows.Forms.CheckBox
End Class
