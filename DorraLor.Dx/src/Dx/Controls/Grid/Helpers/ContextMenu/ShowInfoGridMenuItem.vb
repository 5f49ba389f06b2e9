' Adds a context-menu entry for a grid view whose nested Action opens the property viewer on the
' GridControl hosting the view, not on the view itself. The grid control is both the inspected
' object and the owner of the viewer.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid
Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ShowInfoGridMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As Views.Grid.GridView)
        MyBase.New(New Action(GridView), "Info Grid", Bitmaps.Grid_16, False, True)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As Views.Grid.GridView
        Public Sub New(ByVal GridView As Views.Grid.GridView)
            Me.GridView = GridView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            WinForms.Forms.fShowProps.Show_Props(GridView.GridControl, GridView.GridControl, "GridControl", False)
        End Sub
    End Class
End Class
End Namespace
