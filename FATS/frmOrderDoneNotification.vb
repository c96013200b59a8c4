Option Strict Off
Option Explicit On

''' <summary>
''' Tells the dealer that an order of theirs was filled; OK closes it.
''' </summary>
Public Class frmOrderDoneNotification
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A partial fill shows its partial quantity; the executed price and time are shown when the
    ''' order has them, else its order price and time (as the done grid does).
    ''' </summary>
    Public Sub initForm(ByVal doneOrder As Order, ByVal telephone As String, ByVal clientName As String)
        Try
            With doneOrder
                lblOrderNoDetails.Text = CStr(.orderNo)
                lblAccountDetails.Text = .accountNo
                lblClientNameDetails.Text = clientName
                lblTelephoneDetails.Text = telephone
                lblContractDetails.Text = .contractCode
                lblBuySellDetails.Text = If(.buy = 1, langString(44), langString(45))
                lblPriceDetails.Text = CStr(If(.executedPrice <> 0, .executedPrice, .price))
                lblQuantityDetails.Text = CStr(If(.partialQuantity > 0, .partialQuantity, .orderQuantity))
                lblTimeDetails.Text = If(.executedTime <> "", .executedTime, .orderTime)
                Me.BackColor = determineContractColor(.contractCode, CInt(.buy))
            End With
        Catch ex As Exception
            writeErrorLog("frmOrderDoneNotification", "initForm", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmOrderDoneNotification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = langString(906)
            lblOrderNo.Text = langString(552)
            lblAccount.Text = langString(551)
            lblClientName.Text = langString(907)
            lblTelephone.Text = langString(227)
            lblContract.Text = langString(545)
            lblBuySell.Text = langString(548)
            lblPrice.Text = langString(908)
            lblQuantity.Text = langString(189)
            lblTime.Text = langString(909)
            btnOK.Text = langString(223)
        Catch ex As Exception
            writeErrorLog("frmOrderDoneNotification", "frmOrderDoneNotification_Load", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
