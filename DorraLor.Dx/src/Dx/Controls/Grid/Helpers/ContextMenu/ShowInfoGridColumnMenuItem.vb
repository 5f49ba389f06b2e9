' Adds a context-menu entry for one grid column. Its nested Action, handed to the base class,
' opens the property viewer on that column object, owned by the column's grid control and titled
' with the same column caption the menu shows.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Columns

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ShowInfoGridColumnMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal Gridcolumn As GridColumn)
        MyBase.New(New Action(Gridcolumn), $"Spalte '{Gridcolumn.Caption}'", Bitmaps.column_16, False, True)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private Gridcolumn As GridColumn
        Public Sub New(ByVal Gridcolumn As GridColumn)
            Me.Gridcolumn = Gridcolumn
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            WinForms.Forms.fShowProps.Show_Props(Gridcolumn, Gridcolumn.View.GridControl, $"Info Spalte '{Gridcolumn.Caption}'", False)
        End Sub
    End Class
End Class
End Namespace
