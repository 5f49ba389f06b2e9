' Adds a context-menu entry that turns automatic row height on or off for a grid view. The check
' mark is taken from RowAutoHeight when the item is built, and the action flips the current value.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid
Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ViewRowAutoHeightMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView)
        MyBase.New(New Action(GridView), "setzt Auto-Zeilenhöhe ein/aus", My.Resources.Grid_Row_Height_16, False, True)
        Checked = GridView.OptionsView.RowAutoHeight
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Public Sub New(ByVal GridView As GridView)
            Me.GridView = GridView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            GridView.OptionsView.RowAutoHeight = Not GridView.OptionsView.RowAutoHeight
        End Sub
    End Class
End Class
End Namespace
