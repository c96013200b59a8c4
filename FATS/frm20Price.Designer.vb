Partial Class frm20Price
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lbl20PriceDepth_PowerBarBid As System.Windows.Forms.Label
    Friend WithEvents lbl20PriceDepth_PowerBarAsk As System.Windows.Forms.Label
    Friend WithEvents lbl20PriceDepth_PowerBars As System.Windows.Forms.Label
    Friend WithEvents lbl20PriceDepth_Contract As System.Windows.Forms.Label
    Friend WithEvents gpBox20PriceDepth_Contract As System.Windows.Forms.GroupBox
    Friend WithEvents cbo20PriceDepth_Contract As System.Windows.Forms.ComboBox
    Friend WithEvents fg20PriceDepth As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lbl20PriceDepth As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm20Price))
        Me.lbl20PriceDepth_PowerBarBid = New System.Windows.Forms.Label
        Me.lbl20PriceDepth_PowerBarAsk = New System.Windows.Forms.Label
        Me.lbl20PriceDepth_PowerBars = New System.Windows.Forms.Label
        Me.lbl20PriceDepth_Contract = New System.Windows.Forms.Label
        Me.gpBox20PriceDepth_Contract = New System.Windows.Forms.GroupBox
        Me.cbo20PriceDepth_Contract = New System.Windows.Forms.ComboBox
        Me.fg20PriceDepth = New AxVSFlex7N.AxVSFlexGrid
        Me.lbl20PriceDepth = New System.Windows.Forms.Label
        Me.gpBox20PriceDepth_Contract.SuspendLayout()
        CType(Me.fg20PriceDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl20PriceDepth_PowerBarBid
        '
        Me.lbl20PriceDepth_PowerBarBid.BackColor = System.Drawing.Color.Red
        Me.lbl20PriceDepth_PowerBarBid.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl20PriceDepth_PowerBarBid.Location = New System.Drawing.Point(176, 488)
        Me.lbl20PriceDepth_PowerBarBid.Name = "lbl20PriceDepth_PowerBarBid"
        Me.lbl20PriceDepth_PowerBarBid.Size = New System.Drawing.Size(208, 28)
        Me.lbl20PriceDepth_PowerBarBid.TabIndex = 69
        Me.lbl20PriceDepth_PowerBarBid.Text = "0"
        Me.lbl20PriceDepth_PowerBarBid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl20PriceDepth_PowerBarAsk
        '
        Me.lbl20PriceDepth_PowerBarAsk.BackColor = System.Drawing.Color.Blue
        Me.lbl20PriceDepth_PowerBarAsk.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl20PriceDepth_PowerBarAsk.ForeColor = System.Drawing.Color.White
        Me.lbl20PriceDepth_PowerBarAsk.Location = New System.Drawing.Point(384, 488)
        Me.lbl20PriceDepth_PowerBarAsk.Name = "lbl20PriceDepth_PowerBarAsk"
        Me.lbl20PriceDepth_PowerBarAsk.Size = New System.Drawing.Size(208, 28)
        Me.lbl20PriceDepth_PowerBarAsk.TabIndex = 68
        Me.lbl20PriceDepth_PowerBarAsk.Text = "0"
        Me.lbl20PriceDepth_PowerBarAsk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl20PriceDepth_PowerBars
        '
        Me.lbl20PriceDepth_PowerBars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl20PriceDepth_PowerBars.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl20PriceDepth_PowerBars.Location = New System.Drawing.Point(176, 464)
        Me.lbl20PriceDepth_PowerBars.Name = "lbl20PriceDepth_PowerBars"
        Me.lbl20PriceDepth_PowerBars.Size = New System.Drawing.Size(416, 28)
        Me.lbl20PriceDepth_PowerBars.TabIndex = 74
        Me.lbl20PriceDepth_PowerBars.Text = "Contract quantities of first 20-level price depth"
        Me.lbl20PriceDepth_PowerBars.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl20PriceDepth_Contract
        '
        Me.lbl20PriceDepth_Contract.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl20PriceDepth_Contract.Location = New System.Drawing.Point(232, 37)
        Me.lbl20PriceDepth_Contract.Name = "lbl20PriceDepth_Contract"
        Me.lbl20PriceDepth_Contract.Size = New System.Drawing.Size(296, 28)
        Me.lbl20PriceDepth_Contract.TabIndex = 73
        Me.lbl20PriceDepth_Contract.Text = "..."
        Me.lbl20PriceDepth_Contract.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gpBox20PriceDepth_Contract
        '
        Me.gpBox20PriceDepth_Contract.Controls.Add(Me.cbo20PriceDepth_Contract)
        Me.gpBox20PriceDepth_Contract.Location = New System.Drawing.Point(16, 74)
        Me.gpBox20PriceDepth_Contract.Name = "gpBox20PriceDepth_Contract"
        Me.gpBox20PriceDepth_Contract.Size = New System.Drawing.Size(156, 64)
        Me.gpBox20PriceDepth_Contract.TabIndex = 72
        Me.gpBox20PriceDepth_Contract.TabStop = False
        Me.gpBox20PriceDepth_Contract.Text = "Choose Contract"
        '
        'cbo20PriceDepth_Contract
        '
        Me.cbo20PriceDepth_Contract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo20PriceDepth_Contract.Location = New System.Drawing.Point(6, 28)
        Me.cbo20PriceDepth_Contract.Name = "cbo20PriceDepth_Contract"
        Me.cbo20PriceDepth_Contract.Size = New System.Drawing.Size(144, 20)
        Me.cbo20PriceDepth_Contract.TabIndex = 35
        '
        'fg20PriceDepth
        '
        Me.fg20PriceDepth.Location = New System.Drawing.Point(176, 74)
        Me.fg20PriceDepth.Name = "fg20PriceDepth"
        Me.fg20PriceDepth.OcxState = CType(resources.GetObject("fg20PriceDepth.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fg20PriceDepth.Size = New System.Drawing.Size(419, 382)
        Me.fg20PriceDepth.TabIndex = 71
        '
        'lbl20PriceDepth
        '
        Me.lbl20PriceDepth.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl20PriceDepth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbl20PriceDepth.Location = New System.Drawing.Point(16, 28)
        Me.lbl20PriceDepth.Name = "lbl20PriceDepth"
        Me.lbl20PriceDepth.Size = New System.Drawing.Size(280, 46)
        Me.lbl20PriceDepth.TabIndex = 70
        Me.lbl20PriceDepth.Text = "20 Price Depth"
        '
        'frm20Price
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(618, 534)
        Me.Controls.Add(Me.lbl20PriceDepth_PowerBarBid)
        Me.Controls.Add(Me.lbl20PriceDepth_PowerBarAsk)
        Me.Controls.Add(Me.lbl20PriceDepth_PowerBars)
        Me.Controls.Add(Me.lbl20PriceDepth_Contract)
        Me.Controls.Add(Me.gpBox20PriceDepth_Contract)
        Me.Controls.Add(Me.fg20PriceDepth)
        Me.Controls.Add(Me.lbl20PriceDepth)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm20Price"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "20 Price"
        Me.gpBox20PriceDepth_Contract.ResumeLayout(False)
        CType(Me.fg20PriceDepth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
