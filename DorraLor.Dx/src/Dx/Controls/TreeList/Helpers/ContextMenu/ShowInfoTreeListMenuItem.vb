' Adds an Info TreeList context-menu entry. The nested Action stores the tree list and, when run,
' passes it to fShowProps.Show_Props twice: as the object to show and as the second argument. It
' also passes the fixed caption TreeListControl and False.
Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Components
Imports DorraLor.Actions

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  Public Class ShowInfoTreeListMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
      MyBase.New(New Action(TreeList),
                 "Info TreeList",
                 Images.Bitmaps.Treelist_16)
    End Sub


    Public Class Action
      Inherits ActionBase
      Private TreeList As DevExpress.XtraTreeList.TreeList

      Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
        Me.TreeList = TreeList
      End Sub

      Protected Overrides Sub DoActionIntern(Owner As Object,
                                             Parameters As ActionParameters)
        WinForms.Forms.fShowProps.Show_Props(TreeList,
                                             TreeList,
                                             "TreeListControl",
                                             False)
      End Sub

    End Class


  End Class

End Namespace
