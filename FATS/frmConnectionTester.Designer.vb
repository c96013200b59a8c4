Partial Class frmConnectionTester

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lvResult As System.Windows.Forms.ListView
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents colAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents colResult As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvResult = New System.Windows.Forms.ListView()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.colAddress = New System.Windows.Forms.ColumnHeader()
        Me.colResult = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'lvResult
        '
        Me.lvResult.View = System.Windows.Forms.View.Details
        Me.lvResult.FullRowSelect = True
        Me.lvResult.MultiSelect = False
        Me.lvResult.HideSelection = False
        Me.lvResult.Location = New System.Drawing.Point(8, 8)
        Me.lvResult.Name = "lvResult"
        Me.lvResult.Size = New System.Drawing.Size(424, 160)
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(268, 176)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(80, 24)
        Me.btnTest.Text = "Test"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(352, 176)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.Text = "Close"
        Me.colAddress.Text = "Address"
        Me.colAddress.Width = 300
        Me.colResult.Text = "Status"
        Me.colResult.Width = 100
        Me.lvResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAddress, Me.colResult})
        '
        'frmConnectionTester
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 208)
        Me.Controls.Add(Me.lvResult)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Connection Tester"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmConnectionTester"
        Me.ResumeLayout(False)

    End Sub
End Class
