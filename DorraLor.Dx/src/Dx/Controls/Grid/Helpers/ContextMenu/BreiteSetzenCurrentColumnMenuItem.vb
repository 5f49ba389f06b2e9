' Builds a context-menu entry for one grid column. Its action asks for a new width in an integer
' input box owned by the grid control and applies it. The menu item passes its nested Action to
' the base class, which runs DoActionIntern.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DorraLor.Extensions
Imports DevExpress.XtraGrid.Columns

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class BreiteSetzenCurrentColumnMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridColumn As GridColumn)
        MyBase.New(New Action(GridColumn), $"'Breite setzen: {GridColumn.Width}", Bitmaps.alignverticalcenter_16, False, True)
        Checked = Not GridColumn.OptionsColumn.FixedWidth
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridColumn As GridColumn

        Public Sub New(ByVal GridColumn As GridColumn)
            Me.GridColumn = GridColumn
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            Dim NewWidth As Integer = DevExpress.XtraEditors.XtraInputBox.Show(Of Integer)(GridColumn.View.GridControl, "Neue Breite", "Spaltenbreite", GridColumn.Width).GetValue()
            ' Zero or negative input leaves the width as it was.
            If NewWidth > 0 Then
                GridColumn.Width = NewWidth
            End If
        End Sub
    End Class
End Class
End Namespace
