<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBoxLogin As System.Windows.Forms.GroupBox
    Friend WithEvents lblLogin As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnLogin As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
    Friend WithEvents chkGame As System.Windows.Forms.CheckBox
    Friend WithEvents btnConnectionTest As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLogin))
        Me.GroupBoxLogin = New System.Windows.Forms.GroupBox()
        Me.btnConnectionTest = New System.Windows.Forms.Button()
        Me.chkGame = New System.Windows.Forms.CheckBox()
        Me.btnChangePassword = New System.Windows.Forms.Button()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblLogin = New System.Windows.Forms.Label()
        Me.lblShowLFChart = New System.Windows.Forms.Label()
        Me.CBShowLFChart = New System.Windows.Forms.ComboBox()
        Me.GroupBoxLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxLogin
        '
        Me.GroupBoxLogin.Controls.Add(Me.btnConnectionTest)
        Me.GroupBoxLogin.Controls.Add(Me.chkGame)
        Me.GroupBoxLogin.Controls.Add(Me.btnChangePassword)
        Me.GroupBoxLogin.Controls.Add(Me.btnLogin)
        Me.GroupBoxLogin.Controls.Add(Me.txtPassword)
        Me.GroupBoxLogin.Controls.Add(Me.txtLogin)
        Me.GroupBoxLogin.Controls.Add(Me.lblPassword)
        Me.GroupBoxLogin.Controls.Add(Me.lblLogin)
        Me.GroupBoxLogin.Location = New System.Drawing.Point(8, 0)
        Me.GroupBoxLogin.Name = "GroupBoxLogin"
        Me.GroupBoxLogin.Size = New System.Drawing.Size(280, 128)
        Me.GroupBoxLogin.TabIndex = 0
        Me.GroupBoxLogin.TabStop = False
        '
        'btnConnectionTest
        '
        Me.btnConnectionTest.BackColor = System.Drawing.Color.LightGray
        Me.btnConnectionTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConnectionTest.Location = New System.Drawing.Point(8, 96)
        Me.btnConnectionTest.Name = "btnConnectionTest"
        Me.btnConnectionTest.Size = New System.Drawing.Size(24, 23)
        Me.btnConnectionTest.TabIndex = 21
        Me.btnConnectionTest.Text = "C"
        Me.btnConnectionTest.Visible = False
        '
        'chkGame
        '
        Me.chkGame.Checked = True
        Me.chkGame.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGame.Location = New System.Drawing.Point(8, 72)
        Me.chkGame.Name = "chkGame"
        Me.chkGame.Size = New System.Drawing.Size(112, 24)
        Me.chkGame.TabIndex = 5
        Me.chkGame.Text = "Game"
        Me.chkGame.Visible = False
        '
        'btnChangePassword
        '
        Me.btnChangePassword.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.btnChangePassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangePassword.Location = New System.Drawing.Point(40, 96)
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.Size = New System.Drawing.Size(112, 24)
        Me.btnChangePassword.TabIndex = 20
        Me.btnChangePassword.Text = "Change Password"
        '
        'btnLogin
        '
        Me.btnLogin.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnLogin.Location = New System.Drawing.Point(160, 88)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(112, 32)
        Me.btnLogin.TabIndex = 7
        Me.btnLogin.Text = "Login"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(160, 48)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(112, 21)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.Text = ""
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(160, 16)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(112, 21)
        Me.txtLogin.TabIndex = 2
        Me.txtLogin.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(8, 48)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(96, 24)
        Me.lblPassword.TabIndex = 1
        Me.lblPassword.Text = "Password"
        '
        'lblLogin
        '
        Me.lblLogin.Location = New System.Drawing.Point(8, 24)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(96, 24)
        Me.lblLogin.TabIndex = 0
        Me.lblLogin.Text = "Login Name"
        '
        'lblShowLFChart
        '
        Me.lblShowLFChart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowLFChart.Location = New System.Drawing.Point(8, 136)
        Me.lblShowLFChart.Name = "lblShowLFChart"
        Me.lblShowLFChart.Size = New System.Drawing.Size(152, 16)
        Me.lblShowLFChart.TabIndex = 3
        Me.lblShowLFChart.Text = "Show Local Future Chart :"
        Me.lblShowLFChart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblShowLFChart.Visible = False
        '
        'CBShowLFChart
        '
        Me.CBShowLFChart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBShowLFChart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBShowLFChart.Location = New System.Drawing.Point(168, 136)
        Me.CBShowLFChart.Name = "CBShowLFChart"
        Me.CBShowLFChart.Size = New System.Drawing.Size(88, 22)
        Me.CBShowLFChart.TabIndex = 4
        Me.CBShowLFChart.Visible = False
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(296, 168)
        Me.Controls.Add(Me.lblShowLFChart)
        Me.Controls.Add(Me.CBShowLFChart)
        Me.Controls.Add(Me.GroupBoxLogin)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.GroupBoxLogin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblShowLFChart As System.Windows.Forms.Label
    Friend WithEvents CBShowLFChart As System.Windows.Forms.ComboBox
End Class
