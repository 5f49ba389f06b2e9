' Adds a context-menu entry that shows a view's data source. Its nested Action passes the view's
' DataSource object, whatever type it holds, to the end-user data display form, with the grid
' control as owner.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ShowInfoViewDataSourceMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView)
        MyBase.New(New Action(GridView), "Datengrundlage", Bitmaps.Table_16, False, True)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Public Sub New(ByVal GridView As GridView)
            Me.GridView = GridView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            Forms.fShowDataEndUser.DoShowDataSource(GridView.GridControl, GridView.DataSource)
        End Sub
    End Class
End Class
End Namespace
