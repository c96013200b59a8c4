Partial Class frmPopUp_InputOrder

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents cboEnterOrder_AC As System.Windows.Forms.ComboBox
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents txtEnterOrder_ID As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchID As System.Windows.Forms.Button
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents txtEnterOrder_Price As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents txtEnterOrder_Quantity As System.Windows.Forms.TextBox
    Friend WithEvents chkLock As System.Windows.Forms.CheckBox
    Friend WithEvents btnBuy As System.Windows.Forms.Button
    Friend WithEvents btnSell As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAC = New System.Windows.Forms.Label()
        Me.cboEnterOrder_AC = New System.Windows.Forms.ComboBox()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtEnterOrder_ID = New System.Windows.Forms.TextBox()
        Me.btnSearchID = New System.Windows.Forms.Button()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.txtEnterOrder_Price = New System.Windows.Forms.TextBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.txtEnterOrder_Quantity = New System.Windows.Forms.TextBox()
        Me.chkLock = New System.Windows.Forms.CheckBox()
        Me.btnBuy = New System.Windows.Forms.Button()
        Me.btnSell = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAC
        '
        Me.lblAC.Location = New System.Drawing.Point(8, 12)
        Me.lblAC.Name = "lblAC"
        Me.lblAC.Size = New System.Drawing.Size(64, 16)
        Me.lblAC.Text = "A/C"
        '
        'cboEnterOrder_AC
        '
        Me.cboEnterOrder_AC.Location = New System.Drawing.Point(76, 8)
        Me.cboEnterOrder_AC.Name = "cboEnterOrder_AC"
        Me.cboEnterOrder_AC.Size = New System.Drawing.Size(120, 21)
        '
        'lblID
        '
        Me.lblID.Location = New System.Drawing.Point(8, 40)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(64, 16)
        Me.lblID.Text = "ID:"
        '
        'txtEnterOrder_ID
        '
        Me.txtEnterOrder_ID.Location = New System.Drawing.Point(76, 36)
        Me.txtEnterOrder_ID.Name = "txtEnterOrder_ID"
        Me.txtEnterOrder_ID.Size = New System.Drawing.Size(120, 20)
        '
        'btnSearchID
        '
        Me.btnSearchID.Location = New System.Drawing.Point(200, 34)
        Me.btnSearchID.Name = "btnSearchID"
        Me.btnSearchID.Size = New System.Drawing.Size(24, 24)
        Me.btnSearchID.Text = "S"
        '
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(8, 68)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(64, 16)
        Me.lblPrice.Text = "Price"
        '
        'txtEnterOrder_Price
        '
        Me.txtEnterOrder_Price.Location = New System.Drawing.Point(76, 64)
        Me.txtEnterOrder_Price.Name = "txtEnterOrder_Price"
        Me.txtEnterOrder_Price.Size = New System.Drawing.Size(120, 20)
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(8, 96)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(64, 16)
        Me.lblQuantity.Text = "Quantity"
        '
        'txtEnterOrder_Quantity
        '
        Me.txtEnterOrder_Quantity.Location = New System.Drawing.Point(76, 92)
        Me.txtEnterOrder_Quantity.Name = "txtEnterOrder_Quantity"
        Me.txtEnterOrder_Quantity.Size = New System.Drawing.Size(120, 20)
        '
        'chkLock
        '
        Me.chkLock.Location = New System.Drawing.Point(200, 92)
        Me.chkLock.Name = "chkLock"
        Me.chkLock.Size = New System.Drawing.Size(60, 20)
        Me.chkLock.Text = "Lock"
        '
        'btnBuy
        '
        Me.btnBuy.BackColor = System.Drawing.Color.LightPink
        Me.btnBuy.Location = New System.Drawing.Point(76, 120)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.Size = New System.Drawing.Size(58, 24)
        Me.btnBuy.Text = "Buy"
        '
        'btnSell
        '
        Me.btnSell.BackColor = System.Drawing.Color.LightBlue
        Me.btnSell.Location = New System.Drawing.Point(138, 120)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.Size = New System.Drawing.Size(58, 24)
        Me.btnSell.Text = "Sell"
        '
        'frmPopUp_InputOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(264, 148)
        Me.Controls.Add(Me.lblAC)
        Me.Controls.Add(Me.cboEnterOrder_AC)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtEnterOrder_ID)
        Me.Controls.Add(Me.btnSearchID)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.txtEnterOrder_Price)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.txtEnterOrder_Quantity)
        Me.Controls.Add(Me.chkLock)
        Me.Controls.Add(Me.btnBuy)
        Me.Controls.Add(Me.btnSell)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Enter Order"
        Me.Name = "frmPopUp_InputOrder"
        Me.ResumeLayout(False)

    End Sub
End Class
