' Adds a checkable entry for a single column that toggles whether the column's width is fixed. The
' item starts checked when FixedWidth is False, the same inverse relation that
' ColumnValue.Anpassen uses. Running the nested Action flips FixedWidth and then best-fits the
' owning tree list.
Option Strict Off

Imports DorraLor.Dx.Components
Imports DorraLor.Actions
Imports DorraLor.Extensions
Imports DevExpress.XtraTreeList.Columns

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  Public Class ToogleAnpassenCurrentColumnMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal TreeListColumn As TreeListColumn)
      MyBase.New(New Action(TreeListColumn),
                 String.Format("'{0}' anpassen", TreeListColumn.Caption.To1Row(" ")),
                 My.Resources.bestfit_16)
      Checked = Not TreeListColumn.OptionsColumn.FixedWidth
    End Sub


    Public Class Action
      Inherits ActionBase
      Private TreeListColumn As TreeListColumn

      Sub New(ByVal TreeListColumn As TreeListColumn)
        Me.TreeListColumn = TreeListColumn
      End Sub

      Protected Overrides Sub DoActionIntern(Owner As Object,
                                             Parameters As ActionParameters)
        With TreeListColumn
          .OptionsColumn.FixedWidth = Not .OptionsColumn.FixedWidth
          ' BestFitColumns is called on the whole tree list, not only on this column, so other
          ' columns may be resized as well.
          TreeListColumn.TreeList.BestFitColumns()
        End With
      End Sub

    End Class


  End Class

End Namespace
