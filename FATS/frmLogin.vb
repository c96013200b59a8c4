' Presents the login dialog: on load it tints the background and titles the window by program
' mode, fills captions from langString, and shows or hides the chart-choice row depending on
' modMainForm.ShowLoginTChart. Clicking login locks the credential fields, while the chart combo
' writes the user's choice straight into modMainForm.UserIsChartEnabled. A connection tester can
' be opened modally from here.
Option Explicit On 

Imports System.Windows.Forms


Public Class frmLogin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by the H test in frmLogin_Load; the B test and the title logic in
    ''' initComponentsLanguage use modMainForm.programMode instead.
    ''' </summary>
    Public programMode As String

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'do whatever you want to do before form appear

        If programMode = "H" Then
            Me.BackColor = System.Drawing.Color.FromArgb(255, 220, 220, 255)
        ElseIf (modMainForm.programMode = "B") Then  ' Branch Mode
            Me.BackColor = System.Drawing.Color.FromArgb(255, 220, 255, 220)
        Else
            Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 220, 220)
        End If
        ' Must run before SelectedIndex is set below, because it clears and refills the chart
        ' combo; setting index 0 on an empty list would throw.
        initComponentsLanguage()

        ' Re-enabled on every load because btnLogin_Click disables them.
        Me.txtLogin.Enabled = True
        Me.txtPassword.Enabled = True
        Me.btnLogin.Enabled = True
        Me.btnLogin.BackColor = System.Windows.Forms.Control.DefaultBackColor
        Me.btnChangePassword.BackColor = System.Windows.Forms.Control.DefaultBackColor

        If modMainForm.ShowLoginTChart = "T" Then
            ' Choosing index 0 raises SelectedIndexChanged, which sets UserIsChartEnabled to True
            ' by default; the form grows from 165 to 207 pixels tall to show this row.
            Me.CBShowLFChart.SelectedIndex = 0
            Me.lblShowLFChart.Visible = True
            Me.CBShowLFChart.Visible = True
            Me.Width = 302
            Me.Height = 207
        Else
            ' With the row hidden, UserIsChartEnabled keeps whatever value it already had.
            Me.lblShowLFChart.Visible = False
            Me.CBShowLFChart.Visible = False
            Me.Width = 302
            Me.Height = 165
        End If

    End Sub

    Private Sub txtLogin_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLogin.GotFocus
        ''''''''''''''''''''''''''''''''''''''
        ' Autoselect Text
        ''''''''''''''''''''''''''''''''''''''
        txtLogin.SelectAll()
    End Sub

    Private Sub txtPassword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        ''''''''''''''''''''''''''''''''''''''
        ' Autoselect Text
        ''''''''''''''''''''''''''''''''''''''
        txtPassword.SelectAll()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        ' Locks input after a click; nothing in this form unlocks it until frmLogin_Load runs
        ' again.
        Me.txtLogin.Enabled = False
        Me.txtPassword.Enabled = False
        Me.btnLogin.Enabled = False

    End Sub

    Private Sub initComponentsLanguage()

        Me.lblLogin.Text = langString(522)
        Me.lblPassword.Text = langString(523)
        Me.btnChangePassword.Text = langString(524)
        Me.btnLogin.Text = langString(525)

        Me.lblShowLFChart.Text = langString(867)
        Me.CBShowLFChart.Items.Clear()
        Me.CBShowLFChart.Items.Add(langString(868))
        Me.CBShowLFChart.Items.Add(langString(869))

        If (modMainForm.programMode = "H") Then ' HO Mode
            ' The title appends the executing assembly's product version and a mode tag; any mode
            ' other than H or B gets no tag.
            Me.Text = langString(525) + " ver: [" + FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).ProductVersion + "]   <<<INTRANET>>>"
        ElseIf (modMainForm.programMode = "B") Then  ' modMainForm.programMode = Branch Mode
            Me.Text = langString(525) + " ver: [" + FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).ProductVersion + "]   <<< BRANCH >>> "
        Else
            Me.Text = langString(525) + " ver: [" + FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).ProductVersion + "]"
        End If
    End Sub

    Private Sub txtLogin_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLogin.KeyPress
        Call advancedUpdateTextBoxwWithPlusMinus(txtLogin, e, 11, 23, 0)
    End Sub

    Private Sub btnConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionTest.Click
        Try
            Dim frmConnectionTester As New frmConnectionTester ' prepare new form without displaying it to front

            ' Modal, so the login form waits until the tester closes; any exception is shown with
            ' this form's title as caption.
            frmConnectionTester.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CBShowLFChart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBShowLFChart.SelectedIndexChanged
        ' Item 0 is the first entry added in initComponentsLanguage (langString(868)); any other
        ' index disables the chart.
        If CBShowLFChart.SelectedIndex = 0 Then
            modMainForm.UserIsChartEnabled = True
        Else
            modMainForm.UserIsChartEnabled = False
        End If
    End Sub

End Class
