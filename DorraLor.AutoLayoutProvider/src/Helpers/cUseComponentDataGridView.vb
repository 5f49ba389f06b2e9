' Tracks column layout changes on a DataGridView and offers a context menu on its column headers.
' ComponentAdded binds the WithEvents field only when the component is a DataGridView, so the
' Handles handlers fire only then. Removing a column or changing a width marks the layout dirty,
' and the first time the grid becomes visible the flag is cleared. Right-clicking a header builds
' a menu with a fill toggle for that column and passes it, with save, delete and info actions, to
' CreateAndShowLayoutContextMenu.
Imports System.ComponentModel
Namespace Helpers
Public Class cUseComponentDataGridView
    Inherits cUseComponent

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigning this WithEvents field is what attaches the Handles handlers below.
    ''' </summary>
    Private WithEvents DataGridView As DataGridView
    Public Overrides Sub ComponentAdded()
        If GetType(DataGridView).IsAssignableFrom(Component.GetType) Then
            DataGridView = CType(Component, DataGridView)
            AddHandler DataGridView.VisibleChanged, AddressOf EhVisibleChanged
        End If
    End Sub

    Private Sub DataGridView_ColumnRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView.ColumnRemoved
        IsLayoutChanged = True
    End Sub

    Private Sub DataGridView_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView.ColumnWidthChanged
        IsLayoutChanged = True
    End Sub

    ''' <summary>
    ''' One-off: column changes made before the grid is first shown are discarded, then the handler
    ''' detaches itself.
    ''' </summary>
    Private Sub EhVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        If DataGridView.Visible Then
            RemoveHandler DataGridView.VisibleChanged, AddressOf EhVisibleChanged
            IsLayoutChanged = False
        End If
    End Sub

    Private Sub DataGridView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim HitInfo As DataGridView.HitTestInfo = DataGridView.HitTest(e.X, e.Y)
            ' Only column headers open the menu, so HitInfo.ColumnIndex always refers to a real column
            ' here.
            If HitInfo.Type = DataGridViewHitTestType.ColumnHeader Then
                Dim ContextMenuStrip As New ContextMenuStrip
                Dim DataGridViewColumn As DataGridViewColumn = DataGridView.Columns(HitInfo.ColumnIndex)
                Dim MenuItem As New ToolStripButton(String.Format("'{0}' anpassen", DataGridViewColumn.HeaderText),
                                                    Nothing, AddressOf EhColumnAutoWidth)
                ' The check image marks a column that is already in Fill mode.
                If DataGridViewColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then MenuItem.Image = My.Resources.CheckBox_16
                MenuItem.Tag = DataGridViewColumn
                ContextMenuStrip.Items.Add(MenuItem)
                Dim Position As Point = DataGridView.PointToScreen(e.Location)
                CreateAndShowLayoutContextMenu(Me, Position, AddressOf DoClickSave, Nothing, AddressOf DoClickDelete, AddressOf DoClickInfo, DataGridView, ContextMenuStrip)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the column stored in the item's Tag: None becomes Fill, and every other mode, Fill
    ''' included, becomes None.
    ''' </summary>
    Private Sub EhColumnAutoWidth(ByVal Sender As Object, ByVal e As EventArgs)
        Dim MenuItem As ToolStripButton = CType(Sender, ToolStripButton)
        Dim dgvc As DataGridViewColumn = CType(MenuItem.Tag, DataGridViewColumn)
        dgvc.AutoSizeMode = If(dgvc.AutoSizeMode = DataGridViewAutoSizeColumnMode.None, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.None)
    End Sub

End Class
End Namespace
