' Adds a context-menu entry for one tree list column, captioned Spalte 'X' for a column captioned
' X. When run, its nested Action passes that column, the column's owning tree list, the caption
' Info Spalte 'X' and False to fShowProps.Show_Props.
Option Strict Off

Imports DorraLor.WinForms.Forms
Imports DevExpress.XtraTreeList.Columns
Imports DorraLor.Dx.Components
Imports DorraLor.Extensions
Imports DorraLor.Actions

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  Public Class ShowInfoTreeListColumnMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal TreeListcolumn As TreeListColumn)
      MyBase.New(New Action(TreeListcolumn),
                 String.Format("Spalte '{0}'", TreeListcolumn.Caption),
                 Images.Bitmaps.column_16)
    End Sub


    Public Class Action
      Inherits ActionBase
      ''' <summary>
      ''' The column is captured when the menu item is built, and the action uses that column rather
      ''' than looking one up when it runs.
      ''' </summary>
      Private TreeListcolumn As TreeListColumn

      Sub New(ByVal TreeListcolumn As TreeListColumn)
        Me.TreeListcolumn = TreeListcolumn
      End Sub

      Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
        fShowProps.Show_Props(TreeListcolumn,
                              TreeListcolumn.TreeList,
                              String.Format("Info Spalte '{0}'", TreeListcolumn.Caption),
                              False)
      End Sub

    End Class


  End Class

End Namespace
