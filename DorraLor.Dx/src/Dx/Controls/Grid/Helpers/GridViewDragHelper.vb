' Starts an OLE drag of the selected grid rows once a left-button press on the grid moves beyond
' the system drag threshold, and reports successful drops to a callback. MouseDown records a
' threshold box around the press point, MouseUp clears it, and MouseMove checks it before
' packaging the rows. The rows travel as a List(Of TypRows) stored under the full name of TypRows,
' so drop targets must read that same format string. AfterDrop receives the resulting effect, the
' dragged list and the row that was focused when the drag began.
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Extensions

Namespace Dx.Controls.Grid.Helpers
Public Class GridViewDragHelper(Of TypRows)

    Private WithEvents GridView As GridView

    Public Class AfterDropArgs

        Public ReadOnly Property Effect As DragDropEffects
        Public ReadOnly Property RowsDropped As List(Of TypRows)
        Public ReadOnly Property FocusedRowBeforeDrag As TypRows

        Public Sub New(ByVal Effect As DragDropEffects, ByVal RowsDropped As List(Of TypRows), FocusedRowBeforeDrag As TypRows)
            Me.Effect = Effect
            Me.RowsDropped = RowsDropped
            Me.FocusedRowBeforeDrag = FocusedRowBeforeDrag
        End Sub

    End Class


    Public Sub New(ByVal GridView As GridView, DragEffects As DragDropEffects, AfterDrop As Action(Of AfterDropArgs))
        Me.GridView = GridView
        Me.DragEffects = DragEffects
        Me.AfterDrop = AfterDrop
    End Sub

    ''' <summary>
    ''' Empty means no left press is pending. Otherwise this holds a box the size of
    ''' SystemInformation.DragSize, centred on the press point. Example: a press at (100,50) with a
    ''' 4x4 drag size gives a box starting at (98,48), 4 wide and 4 high.
    ''' </summary>
    Private dragBoxFromMouseDown As Rectangle = Rectangle.Empty

    Private ReadOnly DragEffects As DragDropEffects
    Private ReadOnly AfterDrop As Action(Of AfterDropArgs)

    Private Sub GridView_MouseDown(sender As Object, e As MouseEventArgs) Handles GridView.MouseDown

        If (e.Button = MouseButtons.Left) Then
            Dim dragSize = SystemInformation.DragSize
            dragBoxFromMouseDown = New Rectangle(New Point(CInt(e.X - dragSize.Width / 2),
                                                       CInt(e.Y - dragSize.Height / 2)),
                                        dragSize)
        End If

    End Sub

    Private Sub GridView_MouseUp(sender As Object, e As MouseEventArgs) Handles GridView.MouseUp
        ' Rectangle.Empty marks no press, so after release no drag starts until the next left
        ' press sets a new box.
        dragBoxFromMouseDown = Rectangle.Empty
    End Sub

    Private Sub GridView_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView.MouseMove
        If (e.Button = MouseButtons.Left) Then
            If (dragBoxFromMouseDown <> Rectangle.Empty AndAlso Not dragBoxFromMouseDown.Contains(e.Location)) Then
                If GridView.SelectedRowsCount > 0 Then


                    Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = GridView.GetCurrentHitInfo

                    Dim arr = GridView.GetSelectedRows

                    Dim clientPoint As Point = GridView.GridControl.PointToClient(e.Location)

                    ' The drag starts only when the pointer is over one of the selected rows, so
                    ' moving away from an unselected row does nothing.
                    If arr.Contains(hi.RowHandle) Then
                        Dim currentRow As Object = GridView.GetRow(GridView.FocusedRowHandle)
                        If currentRow IsNot Nothing Then

                            Dim lst As New List(Of TypRows)
                            For Each rowHandle In arr
                                ' DirectCast throws InvalidCastException if a selected row object
                                ' is not a TypRows.
                                Dim tRow As TypRows = DirectCast(GridView.GetRow(rowHandle), TypRows)
                                lst.Add(tRow)
                            Next

                            Dim data As New DataObject
                            Dim typname As String = GetType(TypRows).FullName
                            data.SetData(typname, lst)

                            ' DoDragDrop returns only after the drop ends. The allowed effects
                            ' come from the constructor.
                            Dim DropEffect = GridView.GridControl.DoDragDrop(data, DragEffects)

                            ' A cancelled or refused drop yields None, and then the callback is
                            ' not called. AfterDrop may be Nothing.
                            If DropEffect <> DragDropEffects.None Then

                                Dim Args As New AfterDropArgs(DropEffect, lst, CType(currentRow, TypRows))
                                AfterDrop?.Invoke(Args)
                            End If

                        End If
                    End If

                End If
            End If
        End If
    End Sub

End Class
End Namespace
