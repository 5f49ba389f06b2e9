' Adds a context-menu entry that switches the view between stretching its columns to the view
' width and keeping their own widths.
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Actions

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ToogleAnpassenViewMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView)
        MyBase.New(New Action(GridView), "'Spalten an View-Breite anpassen", My.Resources.bestfit_16, False, True)
        ' Checked is captured at construction, and each run of the action flips ColumnAutoWidth
        ' from its live value, not from this flag.
        Checked = GridView.OptionsView.ColumnAutoWidth
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Public Sub New(ByVal GridView As GridView)
            Me.GridView = GridView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            GridView.OptionsView.ColumnAutoWidth = Not GridView.OptionsView.ColumnAutoWidth
        End Sub
    End Class
End Class
End Namespace
