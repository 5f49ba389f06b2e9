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
    ''' Creates a refresh button bound to the given collection and returns it to the caller.
    ''' </summary>
    Public Shared Function AddToBarmanager(ByVal NavBar As Dx.Controls.NavBar.TNavBar, ByVal XpColl As XPBaseCollection) As RefreshButtonItem
        Dim RefreshButtonItem As New RefreshButtonItem(XpColl)
        Return RefreshButtonItem
    End Function

End Class
End Namespace
