' Strips bar items out of a DevExpress ribbon, either one page group or a whole page with all its
' groups. The items that were removed are handed back to the caller, and the page itself is
' optionally removed as well.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace Dx

Public Class FktBarsRibbon

#Region "Ribbon"

    Public Shared Function Remove_Alle_Items_Von_PageGroup(Group As RibbonPageGroup) As List(Of BarItem)

        Dim res = New List(Of BarItem)

        ' The links are copied into an array before the group is cleared, so the loop still has
        ' them afterwards. Each linked item is then also removed from the ribbon's own Items
        ' collection, not only from the group.
        Dim Links = Group.ItemLinks.ToArray

        Group.ItemLinks.Clear()

        For Each Lnk In Links
            res.Add(Lnk.Item)
            Group.Ribbon.Items.Remove(Lnk.Item)
        Next

        Return res

    End Function

    Public Shared Function Remove_Alle_Items_Von_Page(Page As RibbonPage, AuchPage As Boolean) As List(Of BarItem)

        Dim res = New List(Of BarItem)

        Dim Groups = Page.Groups.ToArray
        For Each Grp In Groups
            res.AddRange(Remove_Alle_Items_Von_PageGroup(Grp))
        Next
        Page.Groups.Clear()

        If AuchPage Then
            Page.Ribbon.Pages.Remove(Page)
        End If

        Return res

    End Function

#End Region

End Class
End Namespace
