<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnnouncement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtAnnouncement As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTime As System.Windows.Forms.Label
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer



	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAnnouncement))
        Me.txtAnnouncement = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblTime = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtAnnouncement
        '
        Me.txtAnnouncement.BackColor = System.Drawing.SystemColors.Info
        Me.txtAnnouncement.Location = New System.Drawing.Point(0, 24)
        Me.txtAnnouncement.Multiline = True
        Me.txtAnnouncement.Name = "txtAnnouncement"
        Me.txtAnnouncement.ReadOnly = True
        Me.txtAnnouncement.Size = New System.Drawing.Size(292, 156)
        Me.txtAnnouncement.TabIndex = 0
        Me.txtAnnouncement.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(108, 184)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'lblTime
        '
        Me.lblTime.Location = New System.Drawing.Point(4, 4)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(284, 20)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "Time - "
        '
        'frmAnnouncement
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(294, 207)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtAnnouncement)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnnouncement"
        Me.Text = "frmAnnouncement"
        Me.ResumeLayout(False)

    End Sub

End Class
