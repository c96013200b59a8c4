Partial Class frmOrderDoneNotification

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents lblOrderNoDetails As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents lblAccountDetails As System.Windows.Forms.Label
    Friend WithEvents lblClientName As System.Windows.Forms.Label
    Friend WithEvents lblClientNameDetails As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblTelephoneDetails As System.Windows.Forms.Label
    Friend WithEvents lblContract As System.Windows.Forms.Label
    Friend WithEvents lblContractDetails As System.Windows.Forms.Label
    Friend WithEvents lblBuySell As System.Windows.Forms.Label
    Friend WithEvents lblBuySellDetails As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblPriceDetails As System.Windows.Forms.Label
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents lblQuantityDetails As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblTimeDetails As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblOrderNo = New System.Windows.Forms.Label()
        Me.lblOrderNoDetails = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblAccountDetails = New System.Windows.Forms.Label()
        Me.lblClientName = New System.Windows.Forms.Label()
        Me.lblClientNameDetails = New System.Windows.Forms.Label()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.lblTelephoneDetails = New System.Windows.Forms.Label()
        Me.lblContract = New System.Windows.Forms.Label()
        Me.lblContractDetails = New System.Windows.Forms.Label()
        Me.lblBuySell = New System.Windows.Forms.Label()
        Me.lblBuySellDetails = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.lblPriceDetails = New System.Windows.Forms.Label()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.lblQuantityDetails = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblTimeDetails = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Location = New System.Drawing.Point(8, 8)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(100, 16)
        Me.lblOrderNo.Text = "Order Number"
        '
        'lblOrderNoDetails
        '
        Me.lblOrderNoDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrderNoDetails.Location = New System.Drawing.Point(116, 8)
        Me.lblOrderNoDetails.Name = "lblOrderNoDetails"
        Me.lblOrderNoDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblOrderNoDetails.Text = ""
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(8, 32)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(100, 16)
        Me.lblAccount.Text = "Account"
        '
        'lblAccountDetails
        '
        Me.lblAccountDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAccountDetails.Location = New System.Drawing.Point(116, 32)
        Me.lblAccountDetails.Name = "lblAccountDetails"
        Me.lblAccountDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblAccountDetails.Text = ""
        '
        'lblClientName
        '
        Me.lblClientName.Location = New System.Drawing.Point(8, 56)
        Me.lblClientName.Name = "lblClientName"
        Me.lblClientName.Size = New System.Drawing.Size(100, 16)
        Me.lblClientName.Text = "Client Name"
        '
        'lblClientNameDetails
        '
        Me.lblClientNameDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblClientNameDetails.Location = New System.Drawing.Point(116, 56)
        Me.lblClientNameDetails.Name = "lblClientNameDetails"
        Me.lblClientNameDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblClientNameDetails.Text = ""
        '
        'lblTelephone
        '
        Me.lblTelephone.Location = New System.Drawing.Point(8, 80)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(100, 16)
        Me.lblTelephone.Text = "Telephone"
        '
        'lblTelephoneDetails
        '
        Me.lblTelephoneDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTelephoneDetails.Location = New System.Drawing.Point(116, 80)
        Me.lblTelephoneDetails.Name = "lblTelephoneDetails"
        Me.lblTelephoneDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblTelephoneDetails.Text = ""
        '
        'lblContract
        '
        Me.lblContract.Location = New System.Drawing.Point(8, 104)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(100, 16)
        Me.lblContract.Text = "Contract"
        '
        'lblContractDetails
        '
        Me.lblContractDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblContractDetails.Location = New System.Drawing.Point(116, 104)
        Me.lblContractDetails.Name = "lblContractDetails"
        Me.lblContractDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblContractDetails.Text = ""
        '
        'lblBuySell
        '
        Me.lblBuySell.Location = New System.Drawing.Point(8, 128)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(100, 16)
        Me.lblBuySell.Text = "Buy / Sell"
        '
        'lblBuySellDetails
        '
        Me.lblBuySellDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBuySellDetails.Location = New System.Drawing.Point(116, 128)
        Me.lblBuySellDetails.Name = "lblBuySellDetails"
        Me.lblBuySellDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblBuySellDetails.Text = ""
        '
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(8, 152)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(100, 16)
        Me.lblPrice.Text = "Executed Price"
        '
        'lblPriceDetails
        '
        Me.lblPriceDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPriceDetails.Location = New System.Drawing.Point(116, 152)
        Me.lblPriceDetails.Name = "lblPriceDetails"
        Me.lblPriceDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblPriceDetails.Text = ""
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(8, 176)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(100, 16)
        Me.lblQuantity.Text = "Quantity"
        '
        'lblQuantityDetails
        '
        Me.lblQuantityDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblQuantityDetails.Location = New System.Drawing.Point(116, 176)
        Me.lblQuantityDetails.Name = "lblQuantityDetails"
        Me.lblQuantityDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblQuantityDetails.Text = ""
        '
        'lblTime
        '
        Me.lblTime.Location = New System.Drawing.Point(8, 200)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(100, 16)
        Me.lblTime.Text = "Time"
        '
        'lblTimeDetails
        '
        Me.lblTimeDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTimeDetails.Location = New System.Drawing.Point(116, 200)
        Me.lblTimeDetails.Name = "lblTimeDetails"
        Me.lblTimeDetails.Size = New System.Drawing.Size(160, 16)
        Me.lblTimeDetails.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(200, 224)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.Text = "OK"
        '
        'frmOrderDoneNotification
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 256)
        Me.Controls.Add(Me.lblOrderNo)
        Me.Controls.Add(Me.lblOrderNoDetails)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.lblAccountDetails)
        Me.Controls.Add(Me.lblClientName)
        Me.Controls.Add(Me.lblClientNameDetails)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.lblTelephoneDetails)
        Me.Controls.Add(Me.lblContract)
        Me.Controls.Add(Me.lblContractDetails)
        Me.Controls.Add(Me.lblBuySell)
        Me.Controls.Add(Me.lblBuySellDetails)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblPriceDetails)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.lblQuantityDetails)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblTimeDetails)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Order Done"
        Me.Name = "frmOrderDoneNotification"
        Me.ResumeLayout(False)

    End Sub
End Class
