''' <summary>
''' Stores a window's position, size, on-top flag and contract, and keeps a shared keyed Collection
''' of such entries. AddNew builds a fresh entry from its arguments and files it under the given
''' key, creating the Collection on first use.
''' </summary>
Public Class FormLocation
    Public Loc_X As Integer = 0
    Public Loc_Y As Integer = 0
    Public Size_W As Integer = 0
    Public Size_H As Integer = 0
    Public OnTop As String = "F"
    Public Contract As String = ""


    Public Shared colFormLoc As Collection

    Public Sub AddNew(ByVal Loc_X As Integer, ByVal Loc_Y As Integer, ByVal Size_W As Integer, ByVal Size_H As Integer, ByVal Contract As String, ByVal OnTop As String, ByVal key As String)
        Dim cTmp As FormLocation
        Try
            ' The shared Collection is created lazily, gated by the external
            ' PopUp10DepthClass_initialize flag. A duplicate key makes Collection.Add throw, which
            ' is logged, and the entry is dropped.
            If PopUp10DepthClass_initialize = False Then
                PopUp10DepthClass_initialize = True
                colFormLoc = New Collection
            End If
            cTmp = New FormLocation
            With cTmp
                .Loc_X = Loc_X
                .Loc_Y = Loc_Y
                .Size_H = Size_H
                .Size_W = Size_W
                .OnTop = OnTop
                .Contract = Contract
                colFormLoc.Add(cTmp, key)
            End With
        Catch ex As Exception
            writeErrorLog("FormLocation", "AddNew", ex, "", "", True)
        End Try
    End Sub

End Class
