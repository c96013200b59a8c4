' Lets a user change their password: the form collects a login, the old password, a new password
' and its confirmation, and checks them locally before anything is sent. When all checks pass, the
' three values go to ChangePwd on the object returned by getInstance(). A result of "P" shows a
' success message and closes the form; any other result shows a warning and keeps the form open.
' All captions come from langString when the form loads.
Option Strict Off
Option Explicit On

Imports FATS.modMisc
Imports FATS.modLogFile
Imports FATS.modMainForm
Imports FATS.modConnector_LF

Public Class frmChangePassword
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Private Sub btnConfirm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnConfirm.Click

        Dim ret As String

        Try
            ' The button stays disabled while the request runs so repeated clicks cannot send it
            ' twice; the Finally block re-enables it even after an early Exit Sub.
            btnConfirm.Enabled = False
            ' The checks run in order, and only the first failing one is reported, with focus
            ' moved to the box that needs correcting.
            If Len(txtLogin.Text) = 0 Then
                MessageBox.Show(langString(94), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtLogin.Focus()
                Exit Sub
            End If
            If Len(txtPasswordOld.Text) = 0 Then
                MessageBox.Show(langString(95), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPasswordOld.Focus()
                Exit Sub
            End If
            ' The new password must be at least 5 characters, so "abcd" (length 4) is rejected.
            If Len(txtPasswordNew.Text) < 5 Then
                MessageBox.Show(langString(96), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPasswordNew.Focus()
                Exit Sub
            End If
            If Len(txtPasswordConfirm.Text) = 0 Then
                MessageBox.Show(langString(97), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPasswordConfirm.Focus()
                Exit Sub
            End If
            ' On a mismatch, focus returns to the new password box, and its GotFocus handler
            ' selects the text ready for retyping.
            If txtPasswordNew.Text <> txtPasswordConfirm.Text Then
                MessageBox.Show(langString(100), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPasswordNew.Focus()
                Exit Sub
            End If

            With getInstance()

                ret = .ChangePwd(Me.txtLogin.Text, Me.txtPasswordOld.Text, Me.txtPasswordNew.Text)


                ' Only the exact string "P" counts as success.
                If ret = "P" Then
                    MessageBox.Show(langString(98), title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                Else
                    MessageBox.Show(langString(99), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End With
        Catch ex As Exception
            ' Errors are logged instead of raised, and the form stays open.
            writeErrorLog("frmChangePassword", "btnConfirm_Click", ex, "", "", True)
        Finally
            btnConfirm.Enabled = True
        End Try
    End Sub
    Private Sub txtLogin_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLogin.GotFocus


        ' Selecting everything on focus lets typing replace the old entry, including after a
        ' validation failure refocuses a box.
        txtLogin.SelectAll()

    End Sub
    Private Sub txtPasswordOld_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPasswordOld.GotFocus


        txtPasswordOld.SelectAll()

    End Sub
    Private Sub txtPasswordNew_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPasswordNew.GotFocus


        txtPasswordNew.SelectAll()

    End Sub
    Private Sub txtPasswordConfirm_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPasswordConfirm.GotFocus


        txtPasswordConfirm.SelectAll()

    End Sub

    Private Sub frmChangePassword_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initComponentsLanguage()
    End Sub
    ''' <summary>
    ''' Sets the form title, labels and button caption from fixed langString indexes.
    ''' </summary>
    Public Sub initComponentsLanguage()

        Me.Text = langString(482)
        lblLogin.Text = langString(483)
        lblPasswordOriginal.Text = langString(484)
        lblPasswordNew.Text = langString(485)
        lblPasswordConfirm.Text = langString(486)
        btnConfirm.Text = langString(487)

    End Sub

    Private Sub txtLogin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLogin.TextChanged

    End Sub

    Private Sub txtLogin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLogin.KeyPress
        Try
            ' Keystrokes in the login box are handed to a shared helper, and any error it raises
            ' is logged.
            advancedUpdateTextBoxwWithPlusMinus(Me.txtLogin, eventArgs, 11, 23, 0)
        Catch ex As Exception
            writeErrorLog("frmChangePassword", "txtLogin_KeyPress", ex, "", "", False)
        End Try
    End Sub

End Class
