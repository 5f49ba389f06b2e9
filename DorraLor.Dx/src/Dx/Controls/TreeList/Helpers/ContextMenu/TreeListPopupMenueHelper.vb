' Builds the tree list context menu as soon as an instance is constructed from the control and the
' PopupMenuShowingEventArgs of the menu being shown. Nothing is added while the tree list has no
' DataSource. For column menus, it appends a Spalten submenu with the column-editing and fit
' toggles, and an Infos submenu with the info actions. The entries that target a single column are
' added only when the hit info reports a column.
Option Strict Off

Imports DevExpress.Utils.Menu
Imports DevExpress.XtraTreeList.Menu
Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Helpers
Imports DorraLor.Extensions
Imports DorraLor.Dx.Forms

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  Public Class TreeListPopupMenueHelper


    Private ReadOnly Property TreeList As DevExpress.XtraTreeList.TreeList
      Get
        Select Case True
          Case _TreeList IsNot Nothing
            Return _TreeList
          Case Else
            Return Nothing
        End Select
      End Get
    End Property
    Private _TreeList As DevExpress.XtraTreeList.TreeList

    Public Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList,
                   ByVal e As PopupMenuShowingEventArgs)
      _TreeList = TreeList
      SetMenue(e)
    End Sub


    Private Sub SetMenue(ByVal e As PopupMenuShowingEventArgs)
      If TreeList.DataSource Is Nothing Then Return

      With New DXPopupMenuHelper(e.Menu)
        Select Case e.MenuType

          Case TreeListMenuType.Node
            If TreeList.Nodes.Count > 0 Then

            End If
          Case TreeListMenuType.Column
            Dim Spalten = .Add_SubItem("Spalten", My.Resources.column_16, Nothing, 0, Nothing, False, Nothing)
            .Add_Item(Spalten.Items, New ShowSpaltenAnpassenMenuItem(TreeList), -1)
            ' Hit info is taken once and reused for both submenus, so the column-specific toggle
            ' and info entries appear together or not at all.
            Dim HitInfo = TreeList.GetCurrentHitInfo
            If HitInfo.Column IsNot Nothing Then
              ' BeginGroup sets this column toggle apart from the Spalten bearbeiten entry above
              ' it.
              .Add_Item(Spalten.Items, New ToogleAnpassenCurrentColumnMenuItem(HitInfo.Column) With {.BeginGroup = True}, -1)
            End If
            .Add_Item(Spalten.Items, New ToogleAnpassenTreelistMenuItem(TreeList), -1)

            Dim Info = .Add_SubItem("Infos", My.Resources.info_16, CType(Nothing, EventHandler), CType(Nothing, DXSubMenuItem))
            If HitInfo.Column IsNot Nothing Then .Add_Item(Info.Items, New ShowInfoTreeListColumnMenuItem(HitInfo.Column), -1)
            .Add_Item(Info.Items, New ShowInfoTreeListMenuItem(TreeList), -1)

            .Add_Item(Info.Items, New ShowInfoTreeListDataSourceMenuItem(TreeList), -1)
            .Add_Item(Info.Items, New ShowInfoTreeListCurrentRowMenuItem(TreeList), -1)

        End Select
      End With

    End Sub

  End Class

End Namespace
