Option Strict Off
Option Explicit On

''' <summary>
''' Shows an order before it is sent. Confirm passes (True, order) to whenThisFormClose, whose
''' receiver sends it; Cancel closes without a call.
''' </summary>
Public Class frmOrderConfirmation
    Inherits System.Windows.Forms.Form

    Private Shared _form As frmOrderConfirmation

    ''' <summary>
    ''' Returns the one open instance. On reuse the old callback is cleared, so callers set
    ''' whenThisFormClose after each call.
    ''' </summary>
    Public Shared Function getInstance() As frmOrderConfirmation
        If IsNothing(_form) Then
            _form = New frmOrderConfirmation
        Else
            _form.whenThisFormClose = Nothing
        End If
        Return _form
    End Function

    Public Delegate Sub onFormConfirmationClose(ByVal confirmed As Boolean, ByVal confirmedOrder As Order)
    Public whenThisFormClose As onFormConfirmationClose

    Dim confirmOrder As Order

    ''' <summary>
    ''' marketCode is "" for local futures (trade type 1), "SF" for type 3 and the market of a
    ''' foreign contract (type 10).
    ''' </summary>
    Public Sub initForm(ByVal newOrder As Order, ByVal contractTradeType As Integer, ByVal marketCode As String)
        Try
            confirmOrder = newOrder
            With newOrder
                lblAccountDetails.Text = .accountNo
                lblContractDetails.Text = .contractCode
                lblMarketDetails.Text = marketCode
                lblBuySellDetails.Text = If(.buy = 1, langString(44), langString(45))
                lblPriceDetails.Text = CStr(.price)
                lblQuantityDetails.Text = CStr(.orderQuantity)
                lblOrderTypeDetails.Text = If(.orderType = 2, langString(184), langString(185))
                Me.BackColor = determineContractColor(.contractCode, CInt(.buy))
            End With
        Catch ex As Exception
            writeErrorLog("frmOrderConfirmation", "initForm", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmOrderConfirmation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = langString(904)
            lblAccount.Text = langString(551)
            lblContract.Text = langString(545)
            lblMarket.Text = langString(901)
            lblBuySell.Text = langString(548)
            lblPrice.Text = langString(546)
            lblQuantity.Text = langString(189)
            lblOrderType.Text = langString(547)
            btnConfirm.Text = langString(487)
            btnCancel.Text = langString(905)
        Catch ex As Exception
            writeErrorLog("frmOrderConfirmation", "frmOrderConfirmation_Load", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfirm.Click
        Try
            If Not IsNothing(whenThisFormClose) Then whenThisFormClose.Invoke(True, confirmOrder)
        Catch ex As Exception
            writeErrorLog("frmOrderConfirmation", "btnConfirm_Click", ex, "", "", False)
        Finally
            Me.Close()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmOrderConfirmation_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
    End Sub

End Class
