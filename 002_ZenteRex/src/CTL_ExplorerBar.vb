' Subclasses the Infragistics explorer bar and re-raises each item click as MONItemClicked, which
' carries only the item's Key string, so listeners never need Infragistics event types.
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win

Public Class CTL_ExplorerBar
    Inherits UltraWinExplorerBar.UltraExplorerBar

    Public Sub AddGroup(ByVal p_grp As String)

    End Sub

    Public Sub AddItem(ByVal p_itm As String, Optional ByVal p_grp As String = "")
    End Sub

    Public Event MONItemClicked(ByVal key As String)

    Private Sub CTL_ExplorerBar_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles MyBase.ItemClick
        RaiseEvent MONItemClicked(e.Item.Key)
    End Sub
End Class
