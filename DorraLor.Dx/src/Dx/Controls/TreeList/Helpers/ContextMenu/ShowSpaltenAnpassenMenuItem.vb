' Adds a Spalten bearbeiten entry. Through its nested Action, it calls
' fSettingsColumnTreeList.ShowForComponent for the tree list captured when the item was created,
' passing that same control as both arguments.
Option Strict Off

Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Components
Imports DorraLor.Actions

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  Public Class ShowSpaltenAnpassenMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
      MyBase.New(New Action(TreeList),
                 "Spalten bearbeiten",
                 My.Resources.document_edit_16)
    End Sub


    Public Class Action
      Inherits ActionBase
      Private TreeList As DevExpress.XtraTreeList.TreeList

      Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
        Me.TreeList = TreeList
      End Sub

      Protected Overrides Sub DoActionIntern(Owner As Object,
                                             Parameters As ActionParameters)
        Dx.Forms.fSettingsColumnTreeList.ShowForComponent(Me.TreeList, Me.TreeList)
      End Sub

    End Class


  End Class

End Namespace
