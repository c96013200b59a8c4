Option Strict Off
Option Explicit On

''' <summary>
''' Shown with ShowDialog when an order repeats the last one. Yes returns DialogResult.Yes and the
''' caller sends the order; No, or closing the window, cancels it.
''' </summary>
Public Class frmOrderDuplicateWarning
    Inherits System.Windows.Forms.Form

    Public Sub setDuplicateMessage(ByVal message As String)
        txtMessage.Text = message
    End Sub

    Private Sub frmOrderDuplicateWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = langString(193)
            btnYes.Text = langString(868)
            btnNo.Text = langString(869)
        Catch ex As Exception
            writeErrorLog("frmOrderDuplicateWarning", "frmOrderDuplicateWarning_Load", ex, "", "", False)
        End Try
    End Sub

End Class
