''' <summary>
''' Shows a caller-supplied message, and on load sets its caption and agree/disagree button labels
''' from langString entries 220–222; a failure while labelling is logged and the form still opens.
''' </summary>
Public Class frmAgreement
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAgreement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initComponentsLanguage()
    End Sub

    ''' <summary>
    ''' Can be called before Show, because Load changes only the caption and buttons, never
    ''' txtMessage.
    ''' </summary>
    Public Sub setDisplayMessage(ByRef message As String)
        Me.txtMessage.Text = message
    End Sub

    Sub initComponentsLanguage()
        Try
            ' If any lookup throws, the captions after it keep their designer text.
            Me.Text = langString(220)

            btnAgree.Text = langString(221)
            btnDoNotAgree.Text = langString(222)
        Catch ex As Exception
            writeErrorLog("frmAgreement", "initComoponentsLanguage", ex, "", "", False)
        End Try

    End Sub
End Class
