Public Class PopUp10Depth

    Public contract As String = ""
    Public frm As frm10DepthPopUp
    Public Key As Integer  ' this is the same key of the parent form.

    Public Shared PopUpSeries As Collection
    ' This form remains open, simply change the product key and every thing will reset to that product.
    Public Sub AddNew(ByVal frm As frm10DepthPopUp, ByVal key As Integer)
        Try

            ' The shared register is created only on the first add.
            If Not PopUp10Depth_initialize Then
                PopUp10Depth_initialize = True
                PopUpSeries = New Collection
            End If

            Dim p As PopUp10Depth = New PopUp10Depth
            p.frm = frm
            p.Key = key
            ' A repeated parent key throws and is only logged; the first entry stays.
            PopUpSeries.Add(p, CStr(p.Key))

        Catch ex As Exception
            writeErrorLog("PopUp10Depth", "AddNew", ex, "", "", True)
        End Try
    End Sub

    Public Sub ModifyMonitorContract(ByVal key As Integer, ByVal contract As String)
        Try

            ' An unknown key throws and is only logged.
            Dim p As PopUp10Depth = PopUpSeries.Item(CStr(key))
            p.contract = contract

        Catch ex As Exception
            writeErrorLog("PopUp10Depth", "ModifyMonitorContract", ex, "", "", True)
        End Try
    End Sub

    Public Sub PopUpClosing(ByVal key As Integer)
        Try
            ' Closing an unregistered key is logged, not raised.
            PopUpSeries.Remove(CStr(key))
        Catch ex As Exception
            writeErrorLog("PopUp10Depth", "PopUpClosing", ex, "", "", True)
        End Try
    End Sub
End Class
