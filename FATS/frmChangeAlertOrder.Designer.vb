Partial Class frmChangeAlertOrder

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAmend As System.Windows.Forms.Button
    Friend WithEvents gpBox As System.Windows.Forms.GroupBox
    Friend WithEvents VScrollBarPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents cboPriceType As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtContract As System.Windows.Forms.TextBox
    Friend WithEvents cboCompare As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompare As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents lblPriceType As System.Windows.Forms.Label
    Friend WithEvents lblContract As System.Windows.Forms.Label
    Friend WithEvents txtAC As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChangeAlertOrder))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAmend = New System.Windows.Forms.Button()
        Me.gpBox = New System.Windows.Forms.GroupBox()
        Me.VScrollBarPrice = New System.Windows.Forms.VScrollBar()
        Me.cboPriceType = New System.Windows.Forms.ComboBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.txtContract = New System.Windows.Forms.TextBox()
        Me.cboCompare = New System.Windows.Forms.ComboBox()
        Me.lblCompare = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.lblPriceType = New System.Windows.Forms.Label()
        Me.lblContract = New System.Windows.Forms.Label()
        Me.lblAC = New System.Windows.Forms.Label()
        Me.txtAC = New System.Windows.Forms.TextBox()
        Me.gpBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(280, 144)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(280, 112)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(80, 24)
        Me.btnRemove.TabIndex = 6
        Me.btnRemove.Text = "Remove"
        '
        'btnAmend
        '
        Me.btnAmend.Location = New System.Drawing.Point(280, 80)
        Me.btnAmend.Name = "btnAmend"
        Me.btnAmend.Size = New System.Drawing.Size(80, 24)
        Me.btnAmend.TabIndex = 5
        Me.btnAmend.Text = "Amend"
        '
        'gpBox
        '
        Me.gpBox.Controls.Add(Me.VScrollBarPrice)
        Me.gpBox.Controls.Add(Me.cboPriceType)
        Me.gpBox.Controls.Add(Me.txtPrice)
        Me.gpBox.Controls.Add(Me.txtContract)
        Me.gpBox.Controls.Add(Me.cboCompare)
        Me.gpBox.Controls.Add(Me.lblCompare)
        Me.gpBox.Controls.Add(Me.lblPrice)
        Me.gpBox.Controls.Add(Me.lblPriceType)
        Me.gpBox.Controls.Add(Me.lblContract)
        Me.gpBox.Controls.Add(Me.lblAC)
        Me.gpBox.Controls.Add(Me.txtAC)
        Me.gpBox.Location = New System.Drawing.Point(8, 0)
        Me.gpBox.Name = "gpBox"
        Me.gpBox.Size = New System.Drawing.Size(256, 168)
        Me.gpBox.TabIndex = 45
        Me.gpBox.TabStop = False
        Me.gpBox.Text = "Condition"
        '
        'VScrollBarPrice
        '
        Me.VScrollBarPrice.Location = New System.Drawing.Point(224, 132)
        Me.VScrollBarPrice.Name = "VScrollBarPrice"
        Me.VScrollBarPrice.Size = New System.Drawing.Size(20, 24)
        Me.VScrollBarPrice.TabIndex = 55
        '
        'cboPriceType
        '
        Me.cboPriceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceType.Location = New System.Drawing.Point(124, 76)
        Me.cboPriceType.Name = "cboPriceType"
        Me.cboPriceType.Size = New System.Drawing.Size(120, 21)
        Me.cboPriceType.TabIndex = 52
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(124, 132)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(96, 20)
        Me.txtPrice.TabIndex = 18
        Me.txtPrice.Text = ""
        '
        'txtContract
        '
        Me.txtContract.Location = New System.Drawing.Point(124, 20)
        Me.txtContract.Name = "txtContract"
        Me.txtContract.ReadOnly = True
        Me.txtContract.Size = New System.Drawing.Size(120, 20)
        Me.txtContract.TabIndex = 16
        Me.txtContract.Text = ""
        '
        'cboCompare
        '
        Me.cboCompare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompare.Location = New System.Drawing.Point(124, 104)
        Me.cboCompare.Name = "cboCompare"
        Me.cboCompare.Size = New System.Drawing.Size(120, 24)
        Me.cboCompare.TabIndex = 15
        '
        'lblCompare
        '
        Me.lblCompare.Location = New System.Drawing.Point(16, 108)
        Me.lblCompare.Name = "lblCompare"
        Me.lblCompare.Size = New System.Drawing.Size(80, 16)
        Me.lblCompare.TabIndex = 14
        Me.lblCompare.Text = "Compare"
        '
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(16, 136)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblPrice.TabIndex = 13
        Me.lblPrice.Text = "Limit Price"
        '
        'lblPriceType
        '
        Me.lblPriceType.Location = New System.Drawing.Point(16, 80)
        Me.lblPriceType.Name = "lblPriceType"
        Me.lblPriceType.Size = New System.Drawing.Size(80, 16)
        Me.lblPriceType.TabIndex = 11
        Me.lblPriceType.Text = "B / A / L"
        '
        'lblContract
        '
        Me.lblContract.Location = New System.Drawing.Point(16, 24)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(80, 16)
        Me.lblContract.TabIndex = 10
        Me.lblContract.Text = "Contract"
        '
        'lblAC
        '
        Me.lblAC.Location = New System.Drawing.Point(16, 52)
        Me.lblAC.Name = "lblAC"
        Me.lblAC.Size = New System.Drawing.Size(80, 16)
        Me.lblAC.TabIndex = 12
        Me.lblAC.Text = "A/C"
        '
        'txtAC
        '
        Me.txtAC.Location = New System.Drawing.Point(124, 48)
        Me.txtAC.Name = "txtAC"
        Me.txtAC.ReadOnly = True
        Me.txtAC.Size = New System.Drawing.Size(120, 20)
        Me.txtAC.TabIndex = 56
        Me.txtAC.Text = ""
        '
        'frmChangeAlertOrder
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 175)
        Me.Controls.Add(Me.gpBox)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAmend)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeAlertOrder"
        Me.Text = "Change Alert Order"
        Me.gpBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
