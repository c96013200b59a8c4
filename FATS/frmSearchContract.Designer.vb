Partial Class frmSearchContract

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents cboCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents radioFutures As System.Windows.Forms.RadioButton
    Friend WithEvents radioCallOpt As System.Windows.Forms.RadioButton
    Friend WithEvents radioPutOpt As System.Windows.Forms.RadioButton
    Friend WithEvents radioForeign As System.Windows.Forms.RadioButton
    Friend WithEvents lblMarket As System.Windows.Forms.Label
    Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
    Friend WithEvents btnShowAll As System.Windows.Forms.Button
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents lstContract As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.cboCode = New System.Windows.Forms.ComboBox()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.cboMonth = New System.Windows.Forms.ComboBox()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.cboYear = New System.Windows.Forms.ComboBox()
        Me.radioFutures = New System.Windows.Forms.RadioButton()
        Me.radioCallOpt = New System.Windows.Forms.RadioButton()
        Me.radioPutOpt = New System.Windows.Forms.RadioButton()
        Me.radioForeign = New System.Windows.Forms.RadioButton()
        Me.lblMarket = New System.Windows.Forms.Label()
        Me.cboMarket = New System.Windows.Forms.ComboBox()
        Me.btnShowAll = New System.Windows.Forms.Button()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.lstContract = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(8, 12)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(60, 16)
        Me.lblCode.Text = "Code"
        '
        'cboCode
        '
        Me.cboCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCode.Location = New System.Drawing.Point(72, 8)
        Me.cboCode.Name = "cboCode"
        Me.cboCode.Size = New System.Drawing.Size(96, 21)
        '
        'lblMonth
        '
        Me.lblMonth.Location = New System.Drawing.Point(8, 40)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(60, 16)
        Me.lblMonth.Text = "Month"
        '
        'cboMonth
        '
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.Location = New System.Drawing.Point(72, 36)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(96, 21)
        '
        'lblYear
        '
        Me.lblYear.Location = New System.Drawing.Point(8, 68)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(60, 16)
        Me.lblYear.Text = "Year"
        '
        'cboYear
        '
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Location = New System.Drawing.Point(72, 64)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(96, 21)
        '
        'radioFutures
        '
        Me.radioFutures.Checked = True
        Me.radioFutures.Location = New System.Drawing.Point(180, 8)
        Me.radioFutures.Name = "radioFutures"
        Me.radioFutures.Size = New System.Drawing.Size(112, 20)
        Me.radioFutures.Text = "Futures"
        '
        'radioCallOpt
        '
        Me.radioCallOpt.Location = New System.Drawing.Point(180, 32)
        Me.radioCallOpt.Name = "radioCallOpt"
        Me.radioCallOpt.Size = New System.Drawing.Size(112, 20)
        Me.radioCallOpt.Text = "Call Options"
        '
        'radioPutOpt
        '
        Me.radioPutOpt.Location = New System.Drawing.Point(180, 56)
        Me.radioPutOpt.Name = "radioPutOpt"
        Me.radioPutOpt.Size = New System.Drawing.Size(112, 20)
        Me.radioPutOpt.Text = "Put Options"
        '
        'radioForeign
        '
        Me.radioForeign.Location = New System.Drawing.Point(180, 80)
        Me.radioForeign.Name = "radioForeign"
        Me.radioForeign.Size = New System.Drawing.Size(112, 20)
        Me.radioForeign.Text = "Foreign Futures"
        '
        'lblMarket
        '
        Me.lblMarket.Location = New System.Drawing.Point(8, 100)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(60, 16)
        Me.lblMarket.Text = "Market"
        '
        'cboMarket
        '
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Location = New System.Drawing.Point(72, 96)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(96, 21)
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(8, 128)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(96, 24)
        Me.btnShowAll.Text = "Show All"
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(112, 128)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(96, 24)
        Me.btnFilter.Text = "Filter"
        '
        'lstContract
        '
        Me.lstContract.Location = New System.Drawing.Point(8, 160)
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(284, 180)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(128, 348)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.Text = "OK"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(212, 348)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.Text = "Close"
        '
        'frmSearchContract
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(300, 380)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.cboCode)
        Me.Controls.Add(Me.lblMonth)
        Me.Controls.Add(Me.cboMonth)
        Me.Controls.Add(Me.lblYear)
        Me.Controls.Add(Me.cboYear)
        Me.Controls.Add(Me.radioFutures)
        Me.Controls.Add(Me.radioCallOpt)
        Me.Controls.Add(Me.radioPutOpt)
        Me.Controls.Add(Me.radioForeign)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.cboMarket)
        Me.Controls.Add(Me.btnShowAll)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.lstContract)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Search Contract"
        Me.Name = "frmSearchContract"
        Me.ResumeLayout(False)

    End Sub
End Class
