' A toolbar button bound to one XPO collection that reloads it from the database on each click;
' AddToBarmanager creates such a button for a given collection.
Imports DevExpress.XtraBars
Imports DevExpress.Xpo
Imports DevExpress.Utils
Imports DorraLor.WinFormsFw.frmBase
Imports DorraLor.WinFormsFw.App
Namespace Components
Partial Friend Class RefreshButtonItem
    Inherits BarButtonItem

    Dim XpColl As XPBaseCollection

    ''' <summary>
    ''' A button that reloads the collection from the database when clicked.
    ''' </summary>
    Public Sub New(ByVal XpColl As XPBaseCollection)
        MyBase.New()
        Me.XpColl = XpColl
        Me.Name = "Refresh"
        Me.Caption = "Refresh"
        Me.ImageOptions.Image = Images.Bitmaps.refresh_16
    End Sub

    Protected Overrides Sub OnClick(link As BarItemLink)
        MyBase.OnClick(link)
        ' With no collection assigned, a click only runs the base click handling.
        XpColl?.Reload()
    End Sub

    Public Shared Function AddToBarmanager(ByVal NavBar As Dx.Controls.NavBar.TNavBar, ByVal XpColl As XPBaseCollection) As RefreshButtonItem
        Return New RefreshButtonItem(XpColl)
    End Function

End Class
End Namespace
