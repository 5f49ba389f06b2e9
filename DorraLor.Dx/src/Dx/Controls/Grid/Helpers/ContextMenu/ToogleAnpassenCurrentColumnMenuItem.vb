' Adds a context-menu entry that toggles whether one grid column keeps a fixed width. Its caption
' shows the column caption flattened to one line.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DorraLor.Extensions
Imports DevExpress.XtraGrid.Columns

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ToogleAnpassenCurrentColumnMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridColumn As GridColumn)
        MyBase.New(New Action(GridColumn), $"'{GridColumn.Caption.To1Row(" ")}' anpassen", My.Resources.bestfit_16, False, True)
        ' The check state is read once here, so it shows the column as it was when the item was
        ' built.
        Checked = Not GridColumn.OptionsColumn.FixedWidth
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridColumn As GridColumn

        Public Sub New(ByVal GridColumn As GridColumn)
            Me.GridColumn = GridColumn
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            GridColumn.OptionsColumn.FixedWidth = Not GridColumn.OptionsColumn.FixedWidth
        End Sub
    End Class
End Class
End Namespace
