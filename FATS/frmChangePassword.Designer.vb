Partial Class frmChangePassword
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLogin As System.Windows.Forms.Label
    Friend WithEvents lblPasswordOriginal As System.Windows.Forms.Label
    Friend WithEvents lblPasswordNew As System.Windows.Forms.Label
    Friend WithEvents lblPasswordConfirm As System.Windows.Forms.Label
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents txtPasswordOld As System.Windows.Forms.TextBox
    Friend WithEvents txtPasswordNew As System.Windows.Forms.TextBox
    Friend WithEvents txtPasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents btnConfirm As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChangePassword))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtPasswordConfirm = New System.Windows.Forms.TextBox
        Me.txtPasswordNew = New System.Windows.Forms.TextBox
        Me.txtPasswordOld = New System.Windows.Forms.TextBox
        Me.txtLogin = New System.Windows.Forms.TextBox
        Me.btnConfirm = New System.Windows.Forms.Button
        Me.lblPasswordConfirm = New System.Windows.Forms.Label
        Me.lblPasswordNew = New System.Windows.Forms.Label
        Me.lblPasswordOriginal = New System.Windows.Forms.Label
        Me.lblLogin = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPasswordConfirm)
        Me.GroupBox1.Controls.Add(Me.txtPasswordNew)
        Me.GroupBox1.Controls.Add(Me.txtPasswordOld)
        Me.GroupBox1.Controls.Add(Me.txtLogin)
        Me.GroupBox1.Controls.Add(Me.btnConfirm)
        Me.GroupBox1.Controls.Add(Me.lblPasswordConfirm)
        Me.GroupBox1.Controls.Add(Me.lblPasswordNew)
        Me.GroupBox1.Controls.Add(Me.lblPasswordOriginal)
        Me.GroupBox1.Controls.Add(Me.lblLogin)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 172)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtPasswordConfirm
        '
        Me.txtPasswordConfirm.Location = New System.Drawing.Point(184, 112)
        Me.txtPasswordConfirm.Name = "txtPasswordConfirm"
        Me.txtPasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordConfirm.Size = New System.Drawing.Size(128, 22)
        Me.txtPasswordConfirm.TabIndex = 8
        Me.txtPasswordConfirm.Text = ""
        '
        'txtPasswordNew
        '
        Me.txtPasswordNew.Location = New System.Drawing.Point(184, 80)
        Me.txtPasswordNew.Name = "txtPasswordNew"
        Me.txtPasswordNew.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordNew.Size = New System.Drawing.Size(128, 22)
        Me.txtPasswordNew.TabIndex = 7
        Me.txtPasswordNew.Text = ""
        '
        'txtPasswordOld
        '
        Me.txtPasswordOld.Location = New System.Drawing.Point(184, 48)
        Me.txtPasswordOld.Name = "txtPasswordOld"
        Me.txtPasswordOld.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordOld.Size = New System.Drawing.Size(128, 22)
        Me.txtPasswordOld.TabIndex = 6
        Me.txtPasswordOld.Text = ""
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(184, 16)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(128, 22)
        Me.txtLogin.TabIndex = 5
        Me.txtLogin.Text = ""
        '
        'btnConfirm
        '
        Me.btnConfirm.Location = New System.Drawing.Point(184, 144)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(128, 24)
        Me.btnConfirm.TabIndex = 4
        Me.btnConfirm.Text = "Confirm"
        '
        'lblPasswordConfirm
        '
        Me.lblPasswordConfirm.Location = New System.Drawing.Point(16, 112)
        Me.lblPasswordConfirm.Name = "lblPasswordConfirm"
        Me.lblPasswordConfirm.Size = New System.Drawing.Size(168, 23)
        Me.lblPasswordConfirm.TabIndex = 3
        Me.lblPasswordConfirm.Text = "Confirm New Password"
        '
        'lblPasswordNew
        '
        Me.lblPasswordNew.Location = New System.Drawing.Point(16, 80)
        Me.lblPasswordNew.Name = "lblPasswordNew"
        Me.lblPasswordNew.Size = New System.Drawing.Size(168, 23)
        Me.lblPasswordNew.TabIndex = 2
        Me.lblPasswordNew.Text = "New Password"
        '
        'lblPasswordOriginal
        '
        Me.lblPasswordOriginal.Location = New System.Drawing.Point(16, 48)
        Me.lblPasswordOriginal.Name = "lblPasswordOriginal"
        Me.lblPasswordOriginal.Size = New System.Drawing.Size(168, 23)
        Me.lblPasswordOriginal.TabIndex = 1
        Me.lblPasswordOriginal.Text = "Old Password"
        '
        'lblLogin
        '
        Me.lblLogin.Location = New System.Drawing.Point(16, 16)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(168, 23)
        Me.lblLogin.TabIndex = 0
        Me.lblLogin.Text = "Login Name:"
        '
        'frmChangePassword
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(320, 175)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangePassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Password"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
