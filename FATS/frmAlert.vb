''' <summary>
''' Shows a read-only dialog describing an alert order. On load, the fixed captions are filled with
''' localized strings, and initForm fills the detail labels from the order, a given price and a
''' telephone number. Errors in either step are logged instead of raised, and OK just closes the
''' form.
''' </summary>
Public Class frmAlert
    Private Sub frmAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initComponentsLanguage()
    End Sub
    Sub initComponentsLanguage()
        Try
            ' An exception stops the remaining captions and is logged.
            btnOK.Text = langString(223)
            lblAlert.Text = langString(224)
            lblLimitPrice.Text = langString(225)
            lblAC.Text = langString(226)
            lblTelephone.Text = langString(227)
        Catch ex As Exception
            modLogFile.writeErrorLog("frmAlert", "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The order is only read here, despite being passed ByRef.
    ''' </summary>
    Sub initForm(ByRef ao As AlertOrder, ByVal price As Decimal, ByVal telephone As String)
        Try
            With ao
                lblContract.Text = ao.contract

                ' priceType 0–2 maps to strings 75–77; any other value leaves the label's earlier
                ' text.
                Select Case ao.priceType
                    Case 0
                        lblPriceType.Text = langString(75)
                    Case 1
                        lblPriceType.Text = langString(76)
                    Case 2
                        lblPriceType.Text = langString(77)
                End Select

                ' The format is chosen from the price's own value, while the limit price below is
                ' shown as is.
                lblPrice.Text = Format(price, getAppropriateNumberFormat(price))

                ' Values other than 0 or 1 leave the comparison label unchanged.
                Select Case .compare
                    Case 0
                        lblCompare.Text = "<="
                    Case 1
                        lblCompare.Text = ">="
                End Select

                lblLimitPriceDetails.Text = .limitPrice

                lblACDetails.Text = .account

                lblTelephoneDetails.Text = telephone
            End With
        Catch ex As Exception
            modLogFile.writeErrorLog("frmAlert", "initForm", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
