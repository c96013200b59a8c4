Partial Class frmOrderCancel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOrderCancel))
        Me.lblContract = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.lblOrderType = New System.Windows.Forms.Label()
        Me.lblBuySell = New System.Windows.Forms.Label()
        Me.lblOriginalQuantity = New System.Windows.Forms.Label()
        Me.lblNewQuantity = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.lblOrderNumber = New System.Windows.Forms.Label()
        Me.txtContractDetails = New System.Windows.Forms.TextBox()
        Me.txtPriceDetails = New System.Windows.Forms.TextBox()
        Me.txtOrderTypeDetails = New System.Windows.Forms.TextBox()
        Me.txtBuySellDetails = New System.Windows.Forms.TextBox()
        Me.txtOriginalQuantityDetails = New System.Windows.Forms.TextBox()
        Me.txtNewQuantityDetails = New System.Windows.Forms.TextBox()
        Me.txtAccountDetails = New System.Windows.Forms.TextBox()
        Me.txtOrderNumberDetails = New System.Windows.Forms.TextBox()
        Me.VScrollBarPrice = New System.Windows.Forms.VScrollBar()
        Me.VScrollBarNewQuantity = New System.Windows.Forms.VScrollBar()
        Me.btnAmend = New System.Windows.Forms.Button()
        Me.btnWithdraw = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblContract
        '
        Me.lblContract.Location = New System.Drawing.Point(24, 8)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(112, 24)
        Me.lblContract.TabIndex = 0
        Me.lblContract.Text = "Contract"
        '
        'lblPrice
        '
        Me.lblPrice.Location = New System.Drawing.Point(24, 40)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(112, 24)
        Me.lblPrice.TabIndex = 1
        Me.lblPrice.Text = "Price"
        '
        'lblOrderType
        '
        Me.lblOrderType.Location = New System.Drawing.Point(24, 72)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Size = New System.Drawing.Size(112, 24)
        Me.lblOrderType.TabIndex = 2
        Me.lblOrderType.Text = "Order Type"
        '
        'lblBuySell
        '
        Me.lblBuySell.Location = New System.Drawing.Point(24, 104)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(112, 24)
        Me.lblBuySell.TabIndex = 3
        Me.lblBuySell.Text = "Buy / Sell"
        '
        'lblOriginalQuantity
        '
        Me.lblOriginalQuantity.Location = New System.Drawing.Point(24, 136)
        Me.lblOriginalQuantity.Name = "lblOriginalQuantity"
        Me.lblOriginalQuantity.Size = New System.Drawing.Size(112, 24)
        Me.lblOriginalQuantity.TabIndex = 4
        Me.lblOriginalQuantity.Text = "Original Quantity"
        '
        'lblNewQuantity
        '
        Me.lblNewQuantity.Location = New System.Drawing.Point(24, 168)
        Me.lblNewQuantity.Name = "lblNewQuantity"
        Me.lblNewQuantity.Size = New System.Drawing.Size(112, 24)
        Me.lblNewQuantity.TabIndex = 5
        Me.lblNewQuantity.Text = "New Quantity"
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(24, 200)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(112, 24)
        Me.lblAccount.TabIndex = 6
        Me.lblAccount.Text = "Account"
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.Location = New System.Drawing.Point(24, 232)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(112, 24)
        Me.lblOrderNumber.TabIndex = 7
        Me.lblOrderNumber.Text = "Order Number"
        '
        'txtContractDetails
        '
        Me.txtContractDetails.Location = New System.Drawing.Point(144, 8)
        Me.txtContractDetails.Name = "txtContractDetails"
        Me.txtContractDetails.ReadOnly = True
        Me.txtContractDetails.Size = New System.Drawing.Size(104, 21)
        Me.txtContractDetails.TabIndex = 10
        Me.txtContractDetails.Text = ""
        '
        'txtPriceDetails
        '
        Me.txtPriceDetails.Location = New System.Drawing.Point(144, 40)
        Me.txtPriceDetails.Name = "txtPriceDetails"
        Me.txtPriceDetails.Size = New System.Drawing.Size(88, 21)
        Me.txtPriceDetails.TabIndex = 8
        Me.txtPriceDetails.Text = ""
        '
        'txtOrderTypeDetails
        '
        Me.txtOrderTypeDetails.Location = New System.Drawing.Point(144, 72)
        Me.txtOrderTypeDetails.Name = "txtOrderTypeDetails"
        Me.txtOrderTypeDetails.ReadOnly = True
        Me.txtOrderTypeDetails.Size = New System.Drawing.Size(104, 21)
        Me.txtOrderTypeDetails.TabIndex = 11
        Me.txtOrderTypeDetails.Text = ""
        '
        'txtBuySellDetails
        '
        Me.txtBuySellDetails.Location = New System.Drawing.Point(144, 104)
        Me.txtBuySellDetails.Name = "txtBuySellDetails"
        Me.txtBuySellDetails.ReadOnly = True
        Me.txtBuySellDetails.Size = New System.Drawing.Size(104, 21)
        Me.txtBuySellDetails.TabIndex = 12
        Me.txtBuySellDetails.Text = ""
        '
        'txtOriginalQuantityDetails
        '
        Me.txtOriginalQuantityDetails.Location = New System.Drawing.Point(144, 136)
        Me.txtOriginalQuantityDetails.Name = "txtOriginalQuantityDetails"
        Me.txtOriginalQuantityDetails.ReadOnly = True
        Me.txtOriginalQuantityDetails.Size = New System.Drawing.Size(104, 21)
        Me.txtOriginalQuantityDetails.TabIndex = 13
        Me.txtOriginalQuantityDetails.Text = ""
        '
        'txtNewQuantityDetails
        '
        Me.txtNewQuantityDetails.Location = New System.Drawing.Point(144, 168)
        Me.txtNewQuantityDetails.Name = "txtNewQuantityDetails"
        Me.txtNewQuantityDetails.Size = New System.Drawing.Size(88, 21)
        Me.txtNewQuantityDetails.TabIndex = 9
        Me.txtNewQuantityDetails.Text = ""
        '
        'txtAccountDetails
        '
        Me.txtAccountDetails.Location = New System.Drawing.Point(144, 200)
        Me.txtAccountDetails.Name = "txtAccountDetails"
        Me.txtAccountDetails.ReadOnly = True
        Me.txtAccountDetails.Size = New System.Drawing.Size(104, 21)
        Me.txtAccountDetails.TabIndex = 14
        Me.txtAccountDetails.Text = ""
        '
        'txtOrderNumberDetails
        '
        Me.txtOrderNumberDetails.Location = New System.Drawing.Point(144, 232)
        Me.txtOrderNumberDetails.Name = "txtOrderNumberDetails"
        Me.txtOrderNumberDetails.ReadOnly = True
        Me.txtOrderNumberDetails.Size = New System.Drawing.Size(104, 21)
        Me.txtOrderNumberDetails.TabIndex = 15
        Me.txtOrderNumberDetails.Text = ""
        '
        'VScrollBarPrice
        '
        Me.VScrollBarPrice.Location = New System.Drawing.Point(232, 40)
        Me.VScrollBarPrice.Name = "VScrollBarPrice"
        Me.VScrollBarPrice.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarPrice.TabIndex = 16
        '
        'VScrollBarNewQuantity
        '
        Me.VScrollBarNewQuantity.Location = New System.Drawing.Point(232, 168)
        Me.VScrollBarNewQuantity.Name = "VScrollBarNewQuantity"
        Me.VScrollBarNewQuantity.Size = New System.Drawing.Size(16, 24)
        Me.VScrollBarNewQuantity.TabIndex = 17
        '
        'btnAmend
        '
        Me.btnAmend.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnAmend.Location = New System.Drawing.Point(280, 168)
        Me.btnAmend.Name = "btnAmend"
        Me.btnAmend.Size = New System.Drawing.Size(104, 24)
        Me.btnAmend.TabIndex = 18
        Me.btnAmend.Text = "Amend"
        '
        'btnWithdraw
        '
        Me.btnWithdraw.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnWithdraw.Location = New System.Drawing.Point(280, 200)
        Me.btnWithdraw.Name = "btnWithdraw"
        Me.btnWithdraw.Size = New System.Drawing.Size(104, 24)
        Me.btnWithdraw.TabIndex = 19
        Me.btnWithdraw.Text = "Withdraw"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(280, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 24)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "X"
        '
        'frmOrderCancel
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(386, 263)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnWithdraw)
        Me.Controls.Add(Me.btnAmend)
        Me.Controls.Add(Me.VScrollBarNewQuantity)
        Me.Controls.Add(Me.VScrollBarPrice)
        Me.Controls.Add(Me.txtOrderNumberDetails)
        Me.Controls.Add(Me.txtAccountDetails)
        Me.Controls.Add(Me.txtNewQuantityDetails)
        Me.Controls.Add(Me.txtOriginalQuantityDetails)
        Me.Controls.Add(Me.txtBuySellDetails)
        Me.Controls.Add(Me.txtOrderTypeDetails)
        Me.Controls.Add(Me.txtPriceDetails)
        Me.Controls.Add(Me.txtContractDetails)
        Me.Controls.Add(Me.lblOrderNumber)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.lblNewQuantity)
        Me.Controls.Add(Me.lblOriginalQuantity)
        Me.Controls.Add(Me.lblBuySell)
        Me.Controls.Add(Me.lblOrderType)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblContract)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrderCancel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cancel Order"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblContract As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblOrderType As System.Windows.Forms.Label
    Friend WithEvents lblBuySell As System.Windows.Forms.Label
    Friend WithEvents lblOriginalQuantity As System.Windows.Forms.Label
    Friend WithEvents lblNewQuantity As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents lblOrderNumber As System.Windows.Forms.Label
    Friend WithEvents VScrollBarPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarNewQuantity As System.Windows.Forms.VScrollBar
    Friend WithEvents btnAmend As System.Windows.Forms.Button
    Friend WithEvents btnWithdraw As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtContractDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtPriceDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderTypeDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtBuySellDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtOriginalQuantityDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtNewQuantityDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtAccountDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderNumberDetails As System.Windows.Forms.TextBox
End Class
