Option Strict Off

Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Components
Imports DorraLor.Actions
Imports DorraLor.WinForms.Forms

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  ''' <summary>
  ''' Context menu item for one tree list: clicking it hands the tree list's focused row object to
  ''' fShowProps.Show_Props, under the caption "aktuelle Zeile". The item is built with its own
  ''' Action bound to the same tree list.
  ''' </summary>
  Public Class ShowInfoTreeListCurrentRowMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
      MyBase.New(New Action(TreeList),
                 "zeige alle Werte der aktuellen Zeile",
                 Images.Bitmaps.Row16)
    End Sub


    Public Class Action
      Inherits ActionBase
      ''' <summary>
      ''' Set once by the constructor; every click reads the focused row from this same tree list.
      ''' </summary>
      Private TreeList As DevExpress.XtraTreeList.TreeList

      Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
        Me.TreeList = TreeList
      End Sub

      Protected Overrides Sub DoActionIntern(Owner As Object,
                                             Parameters As ActionParameters)
        With TreeList
          ' The focused row is read when the item is clicked. It is the row focused then, not when
          ' the menu opened.
          Dim obj = .GetFocusedRow
          ' Whatever GetFocusedRow returns, Nothing included, is passed on unchecked, along with
          ' the tree list and the False flag.
          fShowProps.Show_Props(obj,
                                TreeList,
                                "aktuelle Zeile",
                                False)
        End With
      End Sub

    End Class

  End Class

End Namespace
