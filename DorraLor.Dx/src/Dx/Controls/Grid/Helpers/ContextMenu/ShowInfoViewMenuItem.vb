' Adds a context-menu entry whose nested Action opens the property viewer on the grid view itself,
' owned by its grid control, while the grid entry inspects the GridControl instead.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid
Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ShowInfoViewMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView)
        MyBase.New(New Action(GridView), "Info View", Bitmaps.View_16, False, True)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Public Sub New(ByVal GridView As GridView)
            Me.GridView = GridView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            WinForms.Forms.fShowProps.Show_Props(GridView, GridView.GridControl, "GridView", False)
        End Sub
    End Class
End Class
End Namespace
