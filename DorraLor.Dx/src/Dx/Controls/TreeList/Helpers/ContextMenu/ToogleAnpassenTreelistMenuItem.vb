Option Strict Off

Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Components
Imports DorraLor.Actions

Namespace Dx.Controls.TreeList.Helpers.ContextMenu

  ''' <summary>
  ''' Menu item that switches OptionsView.AutoWidth of one tree list, so columns are either fitted
  ''' to the view width or keep their own widths.
  ''' </summary>
  Public Class ToogleAnpassenTreelistMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
      MyBase.New(New Action(TreeList),
                 "'Spalten an View-Breite anpassen",
                 My.Resources.bestfit_16)
      ' Checked shows AutoWidth as it was when the menu was built. The action flips the live value
      ' at click time.
      Checked = TreeList.OptionsView.AutoWidth
    End Sub


    Public Class Action
      Inherits ActionBase
      Private TreeList As DevExpress.XtraTreeList.TreeList

      Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
        Me.TreeList = TreeList
      End Sub

      Protected Overrides Sub DoActionIntern(Owner As Object,
                                             Parameters As ActionParameters)
        With TreeList
          ' Negates the value present at click time, so True becomes False and False becomes True.
          ' Checked on the menu item is not updated here.
          .OptionsView.AutoWidth = Not .OptionsView.AutoWidth
        End With
      End Sub

    End Class


  End Class

End Namespace
