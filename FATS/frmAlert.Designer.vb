<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlert
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents lblLine2 As System.Windows.Forms.Label
    Friend WithEvents lblContract As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblPriceType As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblLimitPrice As System.Windows.Forms.Label
    Friend WithEvents lblCompare As System.Windows.Forms.Label
    Friend WithEvents lblLimitPriceDetails As System.Windows.Forms.Label
    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents lblACDetails As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblTelephoneDetails As System.Windows.Forms.Label
    Friend WithEvents lblAlert As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAlert))
        Me.lblAlert = New System.Windows.Forms.Label
        Me.lblLine1 = New System.Windows.Forms.Label
        Me.lblLine2 = New System.Windows.Forms.Label
        Me.lblContract = New System.Windows.Forms.Label
        Me.lblPriceType = New System.Windows.Forms.Label
        Me.lblPrice = New System.Windows.Forms.Label
        Me.lblLimitPrice = New System.Windows.Forms.Label
        Me.lblCompare = New System.Windows.Forms.Label
        Me.lblLimitPriceDetails = New System.Windows.Forms.Label
        Me.lblAC = New System.Windows.Forms.Label
        Me.lblACDetails = New System.Windows.Forms.Label
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.lblTelephoneDetails = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAlert
        '
        Me.lblAlert.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlert.ForeColor = System.Drawing.Color.Red
        Me.lblAlert.Location = New System.Drawing.Point(8, 8)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(168, 24)
        Me.lblAlert.TabIndex = 0
        Me.lblAlert.Text = "Alert Notification"
        '
        'lblLine1
        '
        Me.lblLine1.BackColor = System.Drawing.Color.Black
        Me.lblLine1.Location = New System.Drawing.Point(19, 40)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(370, 1)
        Me.lblLine1.TabIndex = 1
        '
        'lblLine2
        '
        Me.lblLine2.BackColor = System.Drawing.Color.Black
        Me.lblLine2.Location = New System.Drawing.Point(19, 104)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(370, 1)
        Me.lblLine2.TabIndex = 2
        '
        'lblContract
        '
        Me.lblContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContract.Location = New System.Drawing.Point(24, 48)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(80, 23)
        Me.lblContract.TabIndex = 3
        Me.lblContract.Text = "HSI_INDEX"
        '
        'lblPriceType
        '
        Me.lblPriceType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType.Location = New System.Drawing.Point(112, 48)
        Me.lblPriceType.Name = "lblPriceType"
        Me.lblPriceType.Size = New System.Drawing.Size(56, 23)
        Me.lblPriceType.TabIndex = 4
        Me.lblPriceType.Text = "LAST"
        '
        'lblPrice
        '
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrice.ForeColor = System.Drawing.Color.Blue
        Me.lblPrice.Location = New System.Drawing.Point(168, 48)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(56, 23)
        Me.lblPrice.TabIndex = 5
        Me.lblPrice.Text = "20000"
        '
        'lblLimitPrice
        '
        Me.lblLimitPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitPrice.Location = New System.Drawing.Point(264, 48)
        Me.lblLimitPrice.Name = "lblLimitPrice"
        Me.lblLimitPrice.Size = New System.Drawing.Size(80, 23)
        Me.lblLimitPrice.TabIndex = 6
        Me.lblLimitPrice.Text = "Limit Price"
        '
        'lblCompare
        '
        Me.lblCompare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompare.Location = New System.Drawing.Point(232, 48)
        Me.lblCompare.Name = "lblCompare"
        Me.lblCompare.Size = New System.Drawing.Size(24, 23)
        Me.lblCompare.TabIndex = 7
        Me.lblCompare.Text = ">="
        '
        'lblLimitPriceDetails
        '
        Me.lblLimitPriceDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimitPriceDetails.Location = New System.Drawing.Point(344, 48)
        Me.lblLimitPriceDetails.Name = "lblLimitPriceDetails"
        Me.lblLimitPriceDetails.Size = New System.Drawing.Size(56, 23)
        Me.lblLimitPriceDetails.TabIndex = 8
        Me.lblLimitPriceDetails.Text = "19800"
        '
        'lblAC
        '
        Me.lblAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAC.Location = New System.Drawing.Point(24, 80)
        Me.lblAC.Name = "lblAC"
        Me.lblAC.Size = New System.Drawing.Size(64, 23)
        Me.lblAC.TabIndex = 9
        Me.lblAC.Text = "A/C"
        '
        'lblACDetails
        '
        Me.lblACDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblACDetails.Location = New System.Drawing.Point(88, 80)
        Me.lblACDetails.Name = "lblACDetails"
        Me.lblACDetails.Size = New System.Drawing.Size(104, 23)
        Me.lblACDetails.TabIndex = 10
        Me.lblACDetails.Text = "DEMO1"
        '
        'lblTelephone
        '
        Me.lblTelephone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelephone.Location = New System.Drawing.Point(200, 80)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(88, 23)
        Me.lblTelephone.TabIndex = 11
        Me.lblTelephone.Text = "Telephone"
        '
        'lblTelephoneDetails
        '
        Me.lblTelephoneDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelephoneDetails.Location = New System.Drawing.Point(296, 80)
        Me.lblTelephoneDetails.Name = "lblTelephoneDetails"
        Me.lblTelephoneDetails.TabIndex = 12
        Me.lblTelephoneDetails.Text = "-"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(288, 112)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(112, 24)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'frmAlert
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(408, 143)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTelephoneDetails)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.lblACDetails)
        Me.Controls.Add(Me.lblAC)
        Me.Controls.Add(Me.lblLimitPriceDetails)
        Me.Controls.Add(Me.lblCompare)
        Me.Controls.Add(Me.lblLimitPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblPriceType)
        Me.Controls.Add(Me.lblContract)
        Me.Controls.Add(Me.lblLine2)
        Me.Controls.Add(Me.lblLine1)
        Me.Controls.Add(Me.lblAlert)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlert"
        Me.Text = "Alert"
        Me.ResumeLayout(False)

    End Sub

End Class
