' Shows a chart for a chosen market and contract in an embedded browser control, and is kept as
' one shared form instance. On load, the market list is filled and its first entry selected, which
' refills the contract list with the matching contracts. The page address joins the two selections
' with an underscore. Navigation events update the status bar and hide the loading label once a
' page arrives.
Imports VB = Microsoft.VisualBasic

Public Class frmFFGraph
    Inherits System.Windows.Forms.Form
    Protected Shared _form As frmFFGraph = Nothing

    ''' <summary>
    ''' Builds the form only when no instance is held; the Closed handler clears the field, so a
    ''' closed form is replaced by a new one.
    ''' </summary>
    Public Shared Function getInstance() As frmFFGraph
        If VB.IsNothing(_form) Then
            _form = New frmFFGraph
        End If
        Return _form
    End Function

    Private Sub btn_Show_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Show.Click
        Try
            ' Label1 serves as the loading indicator; NavigateComplete2 hides it again.
            Label1.Visible = True
            WebBrowser.Navigate("https://charts.example/FFChart/ChartContent.asp?ChtNum=" & cbo_FFMarket.SelectedItem & "_" & cbo_FFContract.SelectedItem)
        Catch ex As Exception
            ' Log the error
            Call writeErrorLog("frmFFGraph", "btn_Show_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub frmFFGraph_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' The browser stays 50 pixels narrower and 85 shorter than the client area, so a 650 by
        ' 470 client gives a 600 by 385 browser, with the label placed 250 right and 200 down from
        ' the browser's corner.
        WebBrowser.Size = New Size(Me.ClientSize.Width - 50, Me.ClientSize.Height - 85)
        Label1.Location = New Point(CInt(WebBrowser.Location.X + ((Me.ClientSize.Width - 150) / 2)), CInt(WebBrowser.Location.Y + ((Me.ClientSize.Height - 70) / 2)))
    End Sub

    Private Sub WebBrowser_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles WebBrowser.BeforeNavigate2
        StatusBar1.Text = "Loading !!"
    End Sub

    Private Sub WebBrowser_NavigateComplete2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles WebBrowser.NavigateComplete2
        StatusBar1.Text = "Done"
        Label1.Visible = False
    End Sub

    Private Sub WebBrowser_ProgressChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_ProgressChangeEvent) Handles WebBrowser.ProgressChange
        Label1.Text = "Loading ... "
    End Sub

    Private Sub frmFFGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Text = langString(856)
            btn_Show.Text = langString(857)

            cbo_FFMarket.Items.Clear()
            cbo_FFContract.Items.Clear()

            ' The collection is indexed from 1, so the loop runs from 1 to Count.
            For i As Integer = 1 To tradeFFMarketsColl.Count
                cbo_FFMarket.Items.Add(tradeFFMarketsColl.Item(i))
            Next
            ' Selecting index 0 on the cleared list raises SelectedIndexChanged, which fills the
            ' contract list before the address below reads it; an empty market list throws here
            ' and is logged.
            cbo_FFMarket.SelectedIndex = 0
            WebBrowser.Navigate("https://charts.example/FFChart/ChartContent.asp?ChtNum=" & cbo_FFMarket.SelectedItem & "_" & cbo_FFContract.SelectedItem)
        Catch ex As Exception
            ' Log the error
            Call writeErrorLog("frmFFGraph", "frmFFGraph_Load", ex, "", "", False)
        End Try

    End Sub

    Private Sub frmFFGraph_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
    End Sub

    Private Sub cbo_FFMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_FFMarket.SelectedIndexChanged
        Try
            cbo_FFContract.Items.Clear()
            Dim temp As Collection = defaultContractsFF
            For i As Integer = 1 To temp.Count
                ' Only contracts whose market part equals the selected market are added, in
                ' collection order.
                If cbo_FFMarket.SelectedItem = getFFMarket(temp.Item(i)) Then _
                cbo_FFContract.Items.Add(getFFContract(temp.Item(i)))
            Next i
            cbo_FFContract.SelectedIndex = 0
        Catch ex As Exception
            ' Log the error
            Call writeErrorLog("frmFFGraph", "cbo_FFMarket_SelectedIndexChanged", ex, "", "", False)
        End Try

    End Sub
End Class
