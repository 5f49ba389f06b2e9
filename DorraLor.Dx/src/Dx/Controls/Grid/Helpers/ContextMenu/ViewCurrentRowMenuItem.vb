' Adds a context-menu entry that shows every property value of the focused row's data object in
' the property viewer, owned by the grid control.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ViewCurrentRowMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView)
        MyBase.New(New Action(GridView), "zeige alle Werte der aktuellen Zeile", Bitmaps.Row16, False, True)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Public Sub New(ByVal GridView As GridView)
            Me.GridView = GridView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            ' The row object is fetched when the action runs, so it follows the focus at that
            ' moment, not when the menu was built.
            Dim row As Object = GridView.GetFocusedRow()
            WinForms.Forms.fShowProps.Show_Props(row, GridView.GridControl, "aktuelle Zeile", False)
        End Sub
    End Class
End Class
End Namespace
