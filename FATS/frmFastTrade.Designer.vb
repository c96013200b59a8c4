Partial Class frmFastTrade

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents txtEnterOrder_ID As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchID As System.Windows.Forms.Button
    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents cboEnterOrder_AC As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents txtEnterOrder_Quantity As System.Windows.Forms.TextBox
    Friend WithEvents lblBid As System.Windows.Forms.Label
    Friend WithEvents lblAsk As System.Windows.Forms.Label
    Friend WithEvents lblBidPrice As System.Windows.Forms.Label
    Friend WithEvents lblAskPrice As System.Windows.Forms.Label
    Friend WithEvents btnSell As System.Windows.Forms.Button
    Friend WithEvents btnBuy As System.Windows.Forms.Button
    Friend WithEvents timerPrice As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtEnterOrder_ID = New System.Windows.Forms.TextBox()
        Me.btnSearchID = New System.Windows.Forms.Button()
        Me.lblAC = New System.Windows.Forms.Label()
        Me.cboEnterOrder_AC = New System.Windows.Forms.ComboBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.txtEnterOrder_Quantity = New System.Windows.Forms.TextBox()
        Me.lblBid = New System.Windows.Forms.Label()
        Me.lblAsk = New System.Windows.Forms.Label()
        Me.lblBidPrice = New System.Windows.Forms.Label()
        Me.lblAskPrice = New System.Windows.Forms.Label()
        Me.btnSell = New System.Windows.Forms.Button()
        Me.btnBuy = New System.Windows.Forms.Button()
        Me.timerPrice = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblID
        '
        Me.lblID.Location = New System.Drawing.Point(8, 12)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(64, 16)
        Me.lblID.Text = "ID:"
        '
        'txtEnterOrder_ID
        '
        Me.txtEnterOrder_ID.Location = New System.Drawing.Point(76, 8)
        Me.txtEnterOrder_ID.Name = "txtEnterOrder_ID"
        Me.txtEnterOrder_ID.Size = New System.Drawing.Size(120, 20)
        '
        'btnSearchID
        '
        Me.btnSearchID.Location = New System.Drawing.Point(200, 6)
        Me.btnSearchID.Name = "btnSearchID"
        Me.btnSearchID.Size = New System.Drawing.Size(24, 24)
        Me.btnSearchID.Text = "S"
        '
        'lblAC
        '
        Me.lblAC.Location = New System.Drawing.Point(8, 40)
        Me.lblAC.Name = "lblAC"
        Me.lblAC.Size = New System.Drawing.Size(64, 16)
        Me.lblAC.Text = "A/C"
        '
        'cboEnterOrder_AC
        '
        Me.cboEnterOrder_AC.Location = New System.Drawing.Point(76, 36)
        Me.cboEnterOrder_AC.Name = "cboEnterOrder_AC"
        Me.cboEnterOrder_AC.Size = New System.Drawing.Size(120, 21)
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(8, 68)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(64, 16)
        Me.lblQuantity.Text = "Quantity"
        '
        'txtEnterOrder_Quantity
        '
        Me.txtEnterOrder_Quantity.Location = New System.Drawing.Point(76, 64)
        Me.txtEnterOrder_Quantity.Name = "txtEnterOrder_Quantity"
        Me.txtEnterOrder_Quantity.Size = New System.Drawing.Size(120, 20)
        '
        'lblBid
        '
        Me.lblBid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBid.Location = New System.Drawing.Point(8, 96)
        Me.lblBid.Name = "lblBid"
        Me.lblBid.Size = New System.Drawing.Size(120, 16)
        Me.lblBid.Text = "Bid"
        '
        'lblAsk
        '
        Me.lblAsk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAsk.Location = New System.Drawing.Point(136, 96)
        Me.lblAsk.Name = "lblAsk"
        Me.lblAsk.Size = New System.Drawing.Size(120, 16)
        Me.lblAsk.Text = "Ask"
        '
        'lblBidPrice
        '
        Me.lblBidPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBidPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold)
        Me.lblBidPrice.Location = New System.Drawing.Point(8, 114)
        Me.lblBidPrice.Name = "lblBidPrice"
        Me.lblBidPrice.Size = New System.Drawing.Size(120, 20)
        Me.lblBidPrice.Text = ""
        '
        'lblAskPrice
        '
        Me.lblAskPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAskPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold)
        Me.lblAskPrice.Location = New System.Drawing.Point(136, 114)
        Me.lblAskPrice.Name = "lblAskPrice"
        Me.lblAskPrice.Size = New System.Drawing.Size(120, 20)
        Me.lblAskPrice.Text = ""
        '
        'btnSell
        '
        Me.btnSell.BackColor = System.Drawing.Color.LightBlue
        Me.btnSell.Location = New System.Drawing.Point(8, 144)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.Size = New System.Drawing.Size(120, 24)
        Me.btnSell.Text = "Sell"
        '
        'btnBuy
        '
        Me.btnBuy.BackColor = System.Drawing.Color.LightPink
        Me.btnBuy.Location = New System.Drawing.Point(136, 144)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.Size = New System.Drawing.Size(120, 24)
        Me.btnBuy.Text = "Buy"
        '
        'frmFastTrade
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(264, 176)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.txtEnterOrder_ID)
        Me.Controls.Add(Me.btnSearchID)
        Me.Controls.Add(Me.lblAC)
        Me.Controls.Add(Me.cboEnterOrder_AC)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.txtEnterOrder_Quantity)
        Me.Controls.Add(Me.lblBid)
        Me.Controls.Add(Me.lblAsk)
        Me.Controls.Add(Me.lblBidPrice)
        Me.Controls.Add(Me.lblAskPrice)
        Me.Controls.Add(Me.btnSell)
        Me.Controls.Add(Me.btnBuy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Price Chaser"
        Me.timerPrice.Interval = 500
        Me.Name = "frmFastTrade"
        Me.ResumeLayout(False)

    End Sub
End Class
