' Adds a Datengrundlage context-menu entry for a tree list. Its nested Action keeps the tree list
' given at construction and, when run, hands both the control and its current DataSource to
' fShowDataEndUser.DoShowDataSource.
Option Strict Off

Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Components
Imports DorraLor.Actions

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  Public Class ShowInfoTreeListDataSourceMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
      MyBase.New(New Action(TreeList),
                 "Datengrundlage",
                 Images.Bitmaps.Table_16)
    End Sub


    Public Class Action
      Inherits ActionBase

      Private TreeList As DevExpress.XtraTreeList.TreeList

      Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
        Me.TreeList = TreeList
      End Sub

      Protected Overrides Sub DoActionIntern(Owner As Object,
                                                      Parameters As ActionParameters)
        ' DataSource is read when the action runs, not when the menu is built, so it reflects the
        ' binding at click time.
        Dx.Forms.fShowDataEndUser.DoShowDataSource(TreeList, TreeList.DataSource)
      End Sub

    End Class


  End Class

End Namespace
