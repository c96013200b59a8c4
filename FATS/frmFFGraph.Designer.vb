<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFFGraph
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
    Friend WithEvents WebBrowser As AxSHDocVw.AxWebBrowser
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_Show As System.Windows.Forms.Button
    Friend WithEvents cbo_FFMarket As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_FFContract As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFFGraph))
        Me.WebBrowser = New AxSHDocVw.AxWebBrowser
        Me.btn_Show = New System.Windows.Forms.Button
        Me.cbo_FFMarket = New System.Windows.Forms.ComboBox
        Me.cbo_FFContract = New System.Windows.Forms.ComboBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WebBrowser
        '
        Me.WebBrowser.Enabled = True
        Me.WebBrowser.Location = New System.Drawing.Point(24, 65)
        Me.WebBrowser.OcxState = CType(resources.GetObject("WebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WebBrowser.Size = New System.Drawing.Size(648, 527)
        Me.WebBrowser.TabIndex = 0
        '
        'btn_Show
        '
        Me.btn_Show.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Show.Location = New System.Drawing.Point(280, 18)
        Me.btn_Show.Name = "btn_Show"
        Me.btn_Show.Size = New System.Drawing.Size(80, 28)
        Me.btn_Show.TabIndex = 1
        Me.btn_Show.Text = "Show"
        '
        'cbo_FFMarket
        '
        Me.cbo_FFMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_FFMarket.Location = New System.Drawing.Point(48, 18)
        Me.cbo_FFMarket.Name = "cbo_FFMarket"
        Me.cbo_FFMarket.Size = New System.Drawing.Size(104, 20)
        Me.cbo_FFMarket.TabIndex = 2
        '
        'cbo_FFContract
        '
        Me.cbo_FFContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_FFContract.Location = New System.Drawing.Point(160, 18)
        Me.cbo_FFContract.Name = "cbo_FFContract"
        Me.cbo_FFContract.Size = New System.Drawing.Size(104, 20)
        Me.cbo_FFContract.TabIndex = 3
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 595)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(696, 19)
        Me.StatusBar1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(280, 268)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 37)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Loading ..."
        Me.Label1.Visible = False
        '
        'frmFFGraph
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(696, 614)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.cbo_FFContract)
        Me.Controls.Add(Me.cbo_FFMarket)
        Me.Controls.Add(Me.btn_Show)
        Me.Controls.Add(Me.WebBrowser)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(704, 560)
        Me.Name = "frmFFGraph"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FFuture Graph"
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
