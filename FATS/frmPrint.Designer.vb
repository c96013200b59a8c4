Partial Class frmPrint

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents chkPending As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutstanding As System.Windows.Forms.CheckBox
    Friend WithEvents chkDone As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkPending = New System.Windows.Forms.CheckBox()
        Me.chkOutstanding = New System.Windows.Forms.CheckBox()
        Me.chkDone = New System.Windows.Forms.CheckBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkPending
        '
        Me.chkPending.Checked = True
        Me.chkPending.Location = New System.Drawing.Point(8, 8)
        Me.chkPending.Name = "chkPending"
        Me.chkPending.Size = New System.Drawing.Size(224, 20)
        Me.chkPending.Text = "Pending Orders"
        '
        'chkOutstanding
        '
        Me.chkOutstanding.Checked = True
        Me.chkOutstanding.Location = New System.Drawing.Point(8, 32)
        Me.chkOutstanding.Name = "chkOutstanding"
        Me.chkOutstanding.Size = New System.Drawing.Size(224, 20)
        Me.chkOutstanding.Text = "Outstanding Orders"
        '
        'chkDone
        '
        Me.chkDone.Checked = True
        Me.chkDone.Location = New System.Drawing.Point(8, 56)
        Me.chkDone.Name = "chkDone"
        Me.chkDone.Size = New System.Drawing.Size(224, 20)
        Me.chkDone.Text = "Done Orders"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(68, 96)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 24)
        Me.btnPrint.Text = "Print"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(152, 96)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.Text = "Close"
        '
        'frmPrint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(240, 128)
        Me.Controls.Add(Me.chkPending)
        Me.Controls.Add(Me.chkOutstanding)
        Me.Controls.Add(Me.chkDone)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Print"
        Me.Name = "frmPrint"
        Me.ResumeLayout(False)

    End Sub
End Class
