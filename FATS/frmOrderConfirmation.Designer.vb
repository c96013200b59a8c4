Partial Class frmOrderConfirmation

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents lblAccountDetails As System.Windows.Forms.Label
    Friend WithEvents lblContract As System.Windows.Forms.Label
    Friend WithEvents lblContractDetails As System.Windows.Forms.Label
    Friend WithEvents lblMarket As System.Windows.Forms.Label
    Friend WithEvents lblMarketDetails As System.Windows.Forms.Label
    Friend WithEvents lblBuySell As System.Windows.Forms.Label
    Friend WithEvents lblBuySellDetails As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblPriceDetails As System.Windows.Forms.Label
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents lblQuantityDetails As System.Windows.Forms.Label
    Friend WithEvents lblOrderType As System.Windows.Forms.Label
    Friend WithEvents lblOrderTypeDetails As System.Windows.Forms.Label
    Friend WithEvents btnConfirm As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblAccountDetails = New System.Windows.Forms.Label()
        Me.lblContract = New System.Windows.Forms.Label()
        Me.lblContractDetails = New System.Windows.Forms.Label()
        Me.lblMarket = New System.Windows.Forms.Label()
        Me.lblMarketDetails = New System.Windows.Forms.Label()
        Me.lblBuySell = New System.Windows.Forms.Label()
        Me.lblBuySellDetails = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.lblPriceDetails = New System.Windows.Forms.Label()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.lblQuantityDetails = New System.Windows.Forms.Label()
        Me.lblOrderType = New System.Windows.Forms.Label()
        Me.lblOrderTypeDetails = New System.Windows.Forms.Label()
        Me.btnConfirm = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(8, 8)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(100, 16)
        Me.lblAccount.Text = "Account"
        '
        'lblAccountDetails
        '
        Me.lblAccountDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAccountDetails.Location = New System.Drawing.Point(116, 8)
        Me.lblAccountDetails.Name = "lblAccountDetails"
        Me.lblAccountDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblAccountDetails.Text = ""
        '
        'lblContract
        '
        Me.lblContract.Location = New System.Drawing.Point(8, 32)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(100, 16)
        Me.lblContract.Text = "Contract"
        '
        'lblContractDetails
        '
        Me.lblContractDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblContractDetails.Location = New System.Drawing.Point(116, 32)
        Me.lblContractDetails.Name = "lblContractDetails"
        Me.lblContractDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblContractDetails.Text = ""
        '
        'lblMarket
        '
        Me.lblMarket.Location = New System.Drawing.Point(8, 56)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(100, 16)
        Me.lblMarket.Text = "Market"
        '
        'lblMarketDetails
        '
        Me.lblMarketDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMarketDetails.Location = New System.Drawing.Point(116, 56)
        Me.lblMarketDetails.Name = "lblMarketDetails"
        Me.lblMarketDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblMarketDetails.Text = ""
        '
        'lblBuySell
        '
        Me.lblBuySell.Location = New System.Drawing.Point(8, 80)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(100, 16)
        Me.lblBuySell.Text = "Buy / Sell"
        '
        'lblBuySellDetails
        '
        Me.lblBuySellDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBuySellDetails.Location = New System.Drawing.Point(116, 80)
        Me.lblBuySellDetails.Name = "lblBuySellDetails"
        Me.lblBuySellDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblBuySellDetails.Text = ""
        '
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(8, 104)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(100, 16)
        Me.lblPrice.Text = "Price"
        '
        'lblPriceDetails
        '
        Me.lblPriceDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPriceDetails.Location = New System.Drawing.Point(116, 104)
        Me.lblPriceDetails.Name = "lblPriceDetails"
        Me.lblPriceDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblPriceDetails.Text = ""
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(8, 128)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(100, 16)
        Me.lblQuantity.Text = "Quantity"
        '
        'lblQuantityDetails
        '
        Me.lblQuantityDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblQuantityDetails.Location = New System.Drawing.Point(116, 128)
        Me.lblQuantityDetails.Name = "lblQuantityDetails"
        Me.lblQuantityDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblQuantityDetails.Text = ""
        '
        'lblOrderType
        '
        Me.lblOrderType.Location = New System.Drawing.Point(8, 152)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Size = New System.Drawing.Size(100, 16)
        Me.lblOrderType.Text = "Order Type"
        '
        'lblOrderTypeDetails
        '
        Me.lblOrderTypeDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrderTypeDetails.Location = New System.Drawing.Point(116, 152)
        Me.lblOrderTypeDetails.Name = "lblOrderTypeDetails"
        Me.lblOrderTypeDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblOrderTypeDetails.Text = ""
        '
        'btnConfirm
        '
        Me.btnConfirm.Location = New System.Drawing.Point(116, 176)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(80, 24)
        Me.btnConfirm.Text = "Confirm"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.Text = "Cancel"
        '
        'frmOrderConfirmation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 208)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.lblAccountDetails)
        Me.Controls.Add(Me.lblContract)
        Me.Controls.Add(Me.lblContractDetails)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.lblMarketDetails)
        Me.Controls.Add(Me.lblBuySell)
        Me.Controls.Add(Me.lblBuySellDetails)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblPriceDetails)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.lblQuantityDetails)
        Me.Controls.Add(Me.lblOrderType)
        Me.Controls.Add(Me.lblOrderTypeDetails)
        Me.Controls.Add(Me.btnConfirm)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Order Confirmation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmOrderConfirmation"
        Me.ResumeLayout(False)

    End Sub
End Class
