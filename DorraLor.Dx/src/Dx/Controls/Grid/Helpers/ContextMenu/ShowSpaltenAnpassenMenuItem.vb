' Adds a context-menu entry whose nested Action opens the column settings form for a grid view,
' with the view's grid control as the owning component. The menu item only forwards the view, and
' all editing happens in that form.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid
Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ShowSpaltenAnpassenMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView)
        MyBase.New(New Action(GridView), "Spalten bearbeiten", My.Resources.document_edit_16, False, True)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Public Sub New(ByVal GridView As GridView)
            Me.GridView = GridView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            Forms.fSettingsColumnView.ShowForComponent(GridView.GridControl, GridView)
        End Sub
    End Class
End Class
End Namespace
