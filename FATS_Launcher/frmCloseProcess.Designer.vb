<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloseProcess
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
    Friend WithEvents lblInformation As System.Windows.Forms.Label
    Friend WithEvents lstProcess As System.Windows.Forms.ListBox
    Friend WithEvents btnStop As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBoxMain As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCloseProcess))
        Me.lblInformation = New System.Windows.Forms.Label
        Me.lstProcess = New System.Windows.Forms.ListBox
        Me.btnStop = New System.Windows.Forms.Button
        Me.GroupBoxMain = New System.Windows.Forms.GroupBox
        Me.GroupBoxMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInformation
        '
        Me.lblInformation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation.Location = New System.Drawing.Point(4, 12)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(264, 36)
        Me.lblInformation.TabIndex = 0
        Me.lblInformation.Text = "The following processes are found running. You may choose to stop these processes" & _
            "."
        '
        'lstProcess
        '
        Me.lstProcess.Location = New System.Drawing.Point(4, 52)
        Me.lstProcess.Name = "lstProcess"
        Me.lstProcess.Size = New System.Drawing.Size(177, 82)
        Me.lstProcess.TabIndex = 1
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(184, 52)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(84, 24)
        Me.btnStop.TabIndex = 2
        Me.btnStop.Text = "Stop"
        '
        'GroupBoxMain
        '
        Me.GroupBoxMain.Controls.Add(Me.lblInformation)
        Me.GroupBoxMain.Controls.Add(Me.lstProcess)
        Me.GroupBoxMain.Controls.Add(Me.btnStop)
        Me.GroupBoxMain.Location = New System.Drawing.Point(4, -4)
        Me.GroupBoxMain.Name = "GroupBoxMain"
        Me.GroupBoxMain.Size = New System.Drawing.Size(272, 140)
        Me.GroupBoxMain.TabIndex = 4
        Me.GroupBoxMain.TabStop = False
        '
        'frmCloseProcess
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(278, 139)
        Me.Controls.Add(Me.GroupBoxMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCloseProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stop process"
        Me.GroupBoxMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
