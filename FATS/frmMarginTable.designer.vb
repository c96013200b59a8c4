<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarginTable
#Region "Windows 框体设计器生成的代码 "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMarginTable))
        Me.cboYear = New System.Windows.Forms.ComboBox
        Me.radioCallOpt = New System.Windows.Forms.RadioButton
        Me.radioPutOpt = New System.Windows.Forms.RadioButton
        Me.cboMonth = New System.Windows.Forms.ComboBox
        Me.cboCode = New System.Windows.Forms.ComboBox
        Me.lblMonth = New System.Windows.Forms.Label
        Me.radioFutures = New System.Windows.Forms.RadioButton
        Me.lblYear = New System.Windows.Forms.Label
        Me.lblCode = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblContractName = New System.Windows.Forms.Label
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnShowAll = New System.Windows.Forms.Button
        Me.fgMagin_Table = New AxVSFlex7N.AxVSFlexGrid
        Me.lblContractTitle = New System.Windows.Forms.Label
        Me.lblfgContract = New System.Windows.Forms.Label
        Me.lblMarginTitle = New System.Windows.Forms.Label
        Me.lblMargin = New System.Windows.Forms.Label
        Me.lblQuantity = New System.Windows.Forms.Label
        Me.lblTotalTitle = New System.Windows.Forms.Label
        Me.lblMarginValue = New System.Windows.Forms.Label
        Me.TBQuantity = New System.Windows.Forms.TextBox
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.fgMagin_Table, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboYear
        '
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Location = New System.Drawing.Point(152, 37)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(72, 20)
        Me.cboYear.TabIndex = 15
        '
        'radioCallOpt
        '
        Me.radioCallOpt.Location = New System.Drawing.Point(96, 16)
        Me.radioCallOpt.Name = "radioCallOpt"
        Me.radioCallOpt.Size = New System.Drawing.Size(88, 27)
        Me.radioCallOpt.TabIndex = 17
        Me.radioCallOpt.Text = "Call Options"
        '
        'radioPutOpt
        '
        Me.radioPutOpt.Location = New System.Drawing.Point(96, 56)
        Me.radioPutOpt.Name = "radioPutOpt"
        Me.radioPutOpt.Size = New System.Drawing.Size(88, 27)
        Me.radioPutOpt.TabIndex = 18
        Me.radioPutOpt.Text = "Put Options"
        '
        'cboMonth
        '
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.Location = New System.Drawing.Point(80, 37)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(72, 20)
        Me.cboMonth.TabIndex = 14
        '
        'cboCode
        '
        Me.cboCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCode.Location = New System.Drawing.Point(16, 37)
        Me.cboCode.Name = "cboCode"
        Me.cboCode.Size = New System.Drawing.Size(64, 20)
        Me.cboCode.TabIndex = 13
        '
        'lblMonth
        '
        Me.lblMonth.Location = New System.Drawing.Point(96, 18)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(40, 19)
        Me.lblMonth.TabIndex = 12
        Me.lblMonth.Text = "Month"
        '
        'radioFutures
        '
        Me.radioFutures.Checked = True
        Me.radioFutures.Location = New System.Drawing.Point(16, 40)
        Me.radioFutures.Name = "radioFutures"
        Me.radioFutures.Size = New System.Drawing.Size(80, 28)
        Me.radioFutures.TabIndex = 16
        Me.radioFutures.TabStop = True
        Me.radioFutures.Text = "Futures"
        '
        'lblYear
        '
        Me.lblYear.Location = New System.Drawing.Point(168, 18)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(40, 19)
        Me.lblYear.TabIndex = 11
        Me.lblYear.Text = "Year"
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(32, 18)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(40, 19)
        Me.lblCode.TabIndex = 10
        Me.lblCode.Text = "Code"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radioFutures)
        Me.GroupBox1.Controls.Add(Me.radioCallOpt)
        Me.GroupBox1.Controls.Add(Me.radioPutOpt)
        Me.GroupBox1.Location = New System.Drawing.Point(240, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 87)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblContractName)
        Me.GroupBox2.Controls.Add(Me.lblMonth)
        Me.GroupBox2.Controls.Add(Me.lblYear)
        Me.GroupBox2.Controls.Add(Me.lblCode)
        Me.GroupBox2.Controls.Add(Me.cboYear)
        Me.GroupBox2.Controls.Add(Me.cboMonth)
        Me.GroupBox2.Controls.Add(Me.cboCode)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(448, 103)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        '
        'lblContractName
        '
        Me.lblContractName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContractName.Location = New System.Drawing.Point(16, 64)
        Me.lblContractName.Name = "lblContractName"
        Me.lblContractName.Size = New System.Drawing.Size(208, 37)
        Me.lblContractName.TabIndex = 20
        Me.lblContractName.Text = "-"
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(480, 64)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(80, 28)
        Me.btnFilter.TabIndex = 22
        Me.btnFilter.Text = "Filter"
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(480, 32)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(80, 28)
        Me.btnShowAll.TabIndex = 21
        Me.btnShowAll.Text = "Show All"
        '
        'fgMagin_Table
        '
        Me.fgMagin_Table.Location = New System.Drawing.Point(16, 120)
        Me.fgMagin_Table.Name = "fgMagin_Table"
        Me.fgMagin_Table.OcxState = CType(resources.GetObject("fgMagin_Table.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fgMagin_Table.Size = New System.Drawing.Size(544, 272)
        Me.fgMagin_Table.TabIndex = 23
        '
        'lblContractTitle
        '
        Me.lblContractTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContractTitle.Location = New System.Drawing.Point(24, 408)
        Me.lblContractTitle.Name = "lblContractTitle"
        Me.lblContractTitle.Size = New System.Drawing.Size(80, 27)
        Me.lblContractTitle.TabIndex = 24
        Me.lblContractTitle.Text = "Contract :"
        '
        'lblfgContract
        '
        Me.lblfgContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfgContract.Location = New System.Drawing.Point(104, 408)
        Me.lblfgContract.Name = "lblfgContract"
        Me.lblfgContract.Size = New System.Drawing.Size(88, 27)
        Me.lblfgContract.TabIndex = 25
        Me.lblfgContract.Text = "-"
        '
        'lblMarginTitle
        '
        Me.lblMarginTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginTitle.Location = New System.Drawing.Point(216, 408)
        Me.lblMarginTitle.Name = "lblMarginTitle"
        Me.lblMarginTitle.Size = New System.Drawing.Size(80, 27)
        Me.lblMarginTitle.TabIndex = 26
        Me.lblMarginTitle.Text = "Margin :"
        '
        'lblMargin
        '
        Me.lblMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMargin.Location = New System.Drawing.Point(288, 408)
        Me.lblMargin.Name = "lblMargin"
        Me.lblMargin.Size = New System.Drawing.Size(64, 27)
        Me.lblMargin.TabIndex = 27
        Me.lblMargin.Text = "-"
        '
        'lblQuantity
        '
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantity.Location = New System.Drawing.Point(376, 408)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(80, 27)
        Me.lblQuantity.TabIndex = 28
        Me.lblQuantity.Text = "Quantity :"
        '
        'lblTotalTitle
        '
        Me.lblTotalTitle.Location = New System.Drawing.Point(24, 440)
        Me.lblTotalTitle.Name = "lblTotalTitle"
        Me.lblTotalTitle.Size = New System.Drawing.Size(80, 27)
        Me.lblTotalTitle.TabIndex = 30
        Me.lblTotalTitle.Text = "Total Margin :"
        '
        'lblMarginValue
        '
        Me.lblMarginValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginValue.ForeColor = System.Drawing.Color.Red
        Me.lblMarginValue.Location = New System.Drawing.Point(104, 440)
        Me.lblMarginValue.Name = "lblMarginValue"
        Me.lblMarginValue.Size = New System.Drawing.Size(120, 27)
        Me.lblMarginValue.TabIndex = 31
        Me.lblMarginValue.Text = "-"
        '
        'TBQuantity
        '
        Me.TBQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuantity.Location = New System.Drawing.Point(456, 408)
        Me.TBQuantity.Name = "TBQuantity"
        Me.TBQuantity.Size = New System.Drawing.Size(56, 21)
        Me.TBQuantity.TabIndex = 32
        Me.TBQuantity.Text = "1"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(512, 408)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 22)
        Me.VScrollBar1.TabIndex = 33
        '
        'frmMarginTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(576, 471)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.TBQuantity)
        Me.Controls.Add(Me.lblMarginValue)
        Me.Controls.Add(Me.lblTotalTitle)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.lblMargin)
        Me.Controls.Add(Me.lblMarginTitle)
        Me.Controls.Add(Me.lblfgContract)
        Me.Controls.Add(Me.lblContractTitle)
        Me.Controls.Add(Me.fgMagin_Table)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnShowAll)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMarginTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Margin Table"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.fgMagin_Table, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents radioCallOpt As System.Windows.Forms.RadioButton
    Friend WithEvents radioPutOpt As System.Windows.Forms.RadioButton
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cboCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents radioFutures As System.Windows.Forms.RadioButton
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnShowAll As System.Windows.Forms.Button
    Friend WithEvents fgMagin_Table As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lblContractName As System.Windows.Forms.Label
    Friend WithEvents lblContractTitle As System.Windows.Forms.Label
    Friend WithEvents lblfgContract As System.Windows.Forms.Label
    Friend WithEvents lblMarginTitle As System.Windows.Forms.Label
    Friend WithEvents lblMargin As System.Windows.Forms.Label
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents lblTotalTitle As System.Windows.Forms.Label
    Friend WithEvents lblMarginValue As System.Windows.Forms.Label
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents TBQuantity As System.Windows.Forms.TextBox
#End Region 
End Class
