''' <summary>
''' Displays a message and its time in a small dialog, offsetting each newly loaded instance by a
''' counter shared across all instances so that stacked dialogs cascade; callers fill the text
''' through setAnnouncement, and OK closes it.
''' </summary>
Public Class frmAnnouncement

    Public Shared announcementCnt As Integer = 1

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()

    End Sub

    Private Sub frmAnnouncement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initComponentsLanguage()
            ' Offsets cycle every ten loads, e.g. counter 3 gives Top 60 and Left 30, while
            ' counter 10 returns to 0, 0.
            Me.Top = (announcementCnt Mod 10) * 20
            Me.Left = (announcementCnt Mod 10) * 10
            ' The increment runs only if the positioning above succeeded.
            announcementCnt = announcementCnt + 1
        Catch ex As Exception
            writeErrorLog("frmAnnouncement", "frmAnnouncement_Load", ex, "", "", False)
        End Try
    End Sub

    Public Sub initComponentsLanguage()
        Try
            Me.Text = langString(730)
            btnOK.Text = langString(732)
        Catch ex As Exception
            writeErrorLog("frmAnnouncement", "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    Public Sub setAnnouncement(ByRef message As String, ByRef orderTime As String)
        Try
            lblTime.Text = orderTime
            txtAnnouncement.Text = message
        Catch ex As Exception
            writeErrorLog("frmAnnouncement", "setAnnouncement", ex, "", "", False)
        End Try
    End Sub

End Class
