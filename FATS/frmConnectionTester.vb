Option Strict Off
Option Explicit On

''' <summary>
''' Lists each address the program uses (the guidance addresses, the LF and FF web services);
''' Test checks each with isHTTPServerUp and shows the result beside it.
''' </summary>
Public Class frmConnectionTester
    Inherits System.Windows.Forms.Form

    Private Sub frmConnectionTester_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = langString(918)
            colAddress.Text = langString(923)
            colResult.Text = langString(914)
            btnTest.Text = langString(919)
            btnClose.Text = langString(238)

            Dim addresses As New List(Of String)(guidanceAddressArray)
            addresses.Add(WebService_LF_Address)
            addresses.Add(WebService_FF_Address)
            For Each address As String In addresses
                If address <> "" Then lvResult.Items.Add(New ListViewItem(New String() {address, ""}))
            Next
        Catch ex As Exception
            writeErrorLog("frmConnectionTester", "frmConnectionTester_Load", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Each address is tried on its own thread, since one try can take up to 20 seconds.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Try
            For Each item As ListViewItem In lvResult.Items
                Dim thisItem As ListViewItem = item
                thisItem.SubItems(1).Text = langString(922)
                Dim t As New System.Threading.Thread(Sub()
                                                         Try
                                                             Dim isUp As Boolean = isHTTPServerUp(thisItem.Text)
                                                             Me.BeginInvoke(New MethodInvoker(Sub() thisItem.SubItems(1).Text = If(isUp, langString(920), langString(921))))
                                                         Catch ex As Exception
                                                             ' The window was closed before the answer came.
                                                         End Try
                                                     End Sub)
                t.IsBackground = True
                t.Start()
            Next
        Catch ex As Exception
            writeErrorLog("frmConnectionTester", "btnTest_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
