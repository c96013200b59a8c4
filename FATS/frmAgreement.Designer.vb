<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAgreement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnAgree As System.Windows.Forms.Button
    Friend WithEvents btnDoNotAgree As System.Windows.Forms.Button
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAgreement))
        Me.btnAgree = New System.Windows.Forms.Button
        Me.btnDoNotAgree = New System.Windows.Forms.Button
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnAgree
        '
        Me.btnAgree.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAgree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAgree.Location = New System.Drawing.Point(68, 472)
        Me.btnAgree.Name = "btnAgree"
        Me.btnAgree.Size = New System.Drawing.Size(120, 23)
        Me.btnAgree.TabIndex = 0
        Me.btnAgree.Text = "I Agree"
        '
        'btnDoNotAgree
        '
        Me.btnDoNotAgree.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDoNotAgree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDoNotAgree.Location = New System.Drawing.Point(228, 472)
        Me.btnDoNotAgree.Name = "btnDoNotAgree"
        Me.btnDoNotAgree.Size = New System.Drawing.Size(120, 23)
        Me.btnDoNotAgree.TabIndex = 1
        Me.btnDoNotAgree.Text = "I Don't Agree"
        '
        'txtMessage
        '
        Me.txtMessage.BackColor = System.Drawing.Color.White
        Me.txtMessage.Location = New System.Drawing.Point(0, 0)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(416, 464)
        Me.txtMessage.TabIndex = 2
        Me.txtMessage.Text = ""
        '
        'frmAgreement
        '
        Me.AcceptButton = Me.btnAgree
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnDoNotAgree
        Me.ClientSize = New System.Drawing.Size(416, 501)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.btnDoNotAgree)
        Me.Controls.Add(Me.btnAgree)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAgreement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Agreement"
        Me.ResumeLayout(False)

    End Sub
End Class
