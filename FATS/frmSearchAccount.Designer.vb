Partial Class frmSearchAccount

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lvAccount As System.Windows.Forms.ListView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTelephone As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvAccount = New System.Windows.Forms.ListView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.colAccount = New System.Windows.Forms.ColumnHeader()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colTelephone = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'lvAccount
        '
        Me.lvAccount.View = System.Windows.Forms.View.Details
        Me.lvAccount.FullRowSelect = True
        Me.lvAccount.MultiSelect = False
        Me.lvAccount.HideSelection = False
        Me.lvAccount.Location = New System.Drawing.Point(8, 8)
        Me.lvAccount.Name = "lvAccount"
        Me.lvAccount.Size = New System.Drawing.Size(364, 248)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(208, 264)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.Text = "OK"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(292, 264)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.Text = "Close"
        Me.colAccount.Text = "Account"
        Me.colAccount.Width = 90
        Me.colName.Text = "Name"
        Me.colName.Width = 160
        Me.colTelephone.Text = "Telephone"
        Me.colTelephone.Width = 100
        Me.lvAccount.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAccount, Me.colName, Me.colTelephone})
        '
        'frmSearchAccount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(380, 300)
        Me.Controls.Add(Me.lvAccount)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Search Account"
        Me.Name = "frmSearchAccount"
        Me.ResumeLayout(False)

    End Sub
End Class
