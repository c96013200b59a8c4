''' <summary>
''' Form that, on load, titles itself with a localized label and the contract, then shows a details
''' page in its embedded browser; callers set linkID and contract before showing it, and load errors
''' are logged, not raised.
''' </summary>
Public Class frmFFInformation

    Public Const URLHeader_C As String = "http://www.broker.example/page/htm/foreignfut/FFMoreDetails.asp?id="
    Public Const URLHeader_E As String = "http://www.broker.example/page/htm/foreignfut/e_FFMoreDetails.asp?id="
    ''' <summary>
    ''' The default -1 means no page is loaded.
    ''' </summary>
    Public linkID As Integer = -1
    Public contract As String = "NIL"

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmFFInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = langString(756) & ": " & contract

            If linkID <> -1 Then
                Dim pageToBrowse As String

                ' A languageChosen of 0 selects URLHeader_E and any other value selects
                ' URLHeader_C; the id is appended as text, so linkID 42 adds "42".
                If languageChosen = 0 Then
                    pageToBrowse = URLHeader_E & linkID
                Else
                    pageToBrowse = URLHeader_C & linkID
                End If
                AxWebBrowser.Navigate(pageToBrowse)

            End If
        Catch exp As Exception

            Call writeErrorLog("frmFFInformation", "frmForeignFuturesInformation_Load", exp, "", "", False)
        End Try

    End Sub
End Class
