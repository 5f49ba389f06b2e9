' Lets the user reorder the rows of a DevExpress GridView by dragging them with the left mouse
' button, or by calling MoveRow, and stores the order as integer values in one sort column.
' View_MouseDown records the pressed row, and View_MouseMove starts DoDragDrop with that hit info
' once the pointer leaves the drag rectangle. During the drag, TryGiveFeedback finds the target
' row and whether the drop goes before or after it, and draws an arrow cursor. Grid_DragDrop then
' turns the stored target into an ArgsMove, and MoveRow renumbers every data row while sorting is
' suspended. Items added to an IBindingList data source with a sort value below 1 get one above
' the current maximum.
Imports System.ComponentModel
Imports DorraLor.Extensions
Imports DevExpress.Utils.Drawing
Imports DorraLor.Windows.Forms

Namespace Dx.Controls.Grid.Helpers

Public Class ViewSortAndRowsMoveViaMouseHelper

    ''' <summary>
    ''' Stiel holds the stem size and Spitze the head size; DrawPfeileInBmp builds the arrow outline
    ''' from them.
    ''' </summary>
    Private Class CPfeil
        Public Property Spitze As Size
        Public Property Stiel As Size
        Sub New(WidthStiel As Integer, HeightStiel As Integer, WidthSpitze As Integer, HeightSpitze As Integer)
            Me.New(New Size(WidthStiel, HeightStiel), New Size(WidthSpitze, HeightSpitze))
        End Sub
        Sub New(Stiel As Size, Spitze As Size)
            Me.Spitze = Spitze
            Me.Stiel = Stiel
        End Sub
        ''' <summary>
        ''' Wider of head and stem by head plus stem height, e.g. 18 by 25 for Pfeil (stem 6x15,
        ''' head 18x10); for Vertikal that size goes through Invers.
        ''' </summary>
        Default Public ReadOnly Property SizeTotal(Orientation As En.Orientation) As Size
            Get
                Dim Sz As New Size(Math.Max(Spitze.Width, Stiel.Width), Spitze.Height + Stiel.Height)
                If Orientation = En.Orientation.Vertikal Then
                    Return Sz.Invers
                Else
                    Return Sz
                End If
            End Get
        End Property
    End Class
    ''' <summary>
    ''' sourceRow and targetRow are row handles; Position says whether the source lands before
    ''' (Davor) or after (Dahinter) the target.
    ''' </summary>
    Public Class ArgsMove
        Public Property sourceRow As Integer
        Public Property targetRow As Integer
        Public Property Position As En.Position
    End Class

    '-----------List changed Event, um neue, hinzukommende Zeile zu erkennen und einzugliedern-------------------
    Private WithEvents DataSourceBindingList As System.ComponentModel.IBindingList
    ''' <summary>
    ''' Descriptor of SortFieldname on the bound list's items, used to read and write the sort value
    ''' of newly added items.
    ''' </summary>
    Private SortFieldPropertyDescriptor As PropertyDescriptor
    '----------------------------------------------------------
    Private WithEvents View As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents Grid As DevExpress.XtraGrid.GridControl
    ''' <summary>
    ''' Column whose values define the row order; MoveRow1 writes 0-based positions into it.
    ''' </summary>
    Friend SortFieldname As String
    ''' <summary>
    ''' Set by View_MouseDown for a left press on a row; while not Nothing, the next MouseMove may
    ''' start a drag.
    ''' </summary>
    Private downHitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = Nothing
    ''' <summary>
    ''' Layout of the dragged row, captured when the drag starts; its bounds size the feedback
    ''' cursor, and TryGiveFeedback does nothing while it is Nothing.
    ''' </summary>
    Private downRowInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridRowInfo = Nothing
    '---------
    Private Pfeil As New CPfeil(6, 15, 18, 10)
    ''' <summary>
    ''' Drop target found by TryGiveFeedback; -1 means none, and Grid_DragDrop then ignores the
    ''' drop.
    ''' </summary>
    Private Ziel_RowHandle As Integer = -1
    Private Ziel_Position As En.Position
    ''' <summary>
    ''' Hot spot inside the feedback bitmap, so the custom cursor lines up with the real pointer.
    ''' </summary>
    Private pLastHotspot As Point
    '-----------------------------------------------

    Public Property IsActiv As Boolean
    ''' <summary>
    ''' Enables dropping on the grid and calls Init_Sort with SortFieldname ascending and empty
    ''' further sort fields; IsActiv False disables mouse dragging but not MoveRow.
    ''' </summary>
    Sub New(View As DevExpress.XtraGrid.Views.Grid.GridView, SortFieldname As String, Optional IsActiv As Boolean = True)
        Me.View = View
        Me.Grid = View.GridControl
        Me.Grid.AllowDrop = True
        Me.SortFieldname = SortFieldname
        '-------------
        View.Init_Sort(SortFieldname, DevExpress.Data.ColumnSortOrder.Ascending, "", DevExpress.Data.ColumnSortOrder.Ascending, "", DevExpress.Data.ColumnSortOrder.Ascending, 0)
        Me.IsActiv = IsActiv
        ' View_DataSourceChanged repeats this hookup whenever the source is replaced.
        TrySetDataSourceBindingList()
    End Sub

#Region "Private Properties"
    ''' <summary>
    ''' True only for exactly one sorted column that is SortFieldname; MoveRow1 treats handles
    ''' 0..DataRowCount-1 as positions in this order.
    ''' </summary>
    Private ReadOnly Property IsSortedOK As Boolean
        Get
            If View.SortedColumns.Count = 1 Then
                If View.SortedColumns(0).FieldName = SortFieldname Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Any filter blocks dragging, since MoveRow1 renumbers only the rows counted by DataRowCount.
    ''' </summary>
    Private ReadOnly Property IsFilterOK As Boolean
        Get
            Return Not View.HasFilter
        End Get
    End Property
    Private Sub View_MouseDown(sender As Object, e As MouseEventArgs) Handles View.MouseDown

        If IsActiv = False Then Return
        If IsSortedOK = False Then Return
        If IsFilterOK = False Then Return

        Dim v As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' With multi-select a drag needs exactly the Ctrl key and at most one selected row;
        ' without multi-select no modifier key may be held.
        If v.OptionsSelection.MultiSelect Then
            If Control.ModifierKeys <> Keys.Control Then Return
            If v.SelectedRowsCount > 1 Then Return
        Else
            If Control.ModifierKeys <> Keys.None Then Return
        End If

        downHitInfo = Nothing

        Dim HitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        HitInfo = v.CalcHitInfo(New Point(e.X, e.Y))

        ' Only a left press inside a row other than the auto-filter row arms the drag; otherwise
        ' downHitInfo stays Nothing from the line above.
        If e.Button = MouseButtons.Left AndAlso HitInfo.InRow AndAlso HitInfo.RowHandle <> DevExpress.XtraGrid.GridControl.AutoFilterRowHandle Then
            downHitInfo = HitInfo
        End If

    End Sub
    ''' <summary>
    ''' With the left button still down, the drag starts once the pointer leaves a
    ''' SystemInformation.DragSize rectangle centred on the press point; moving without the button
    ''' disarms.
    ''' </summary>
    Private Sub View_MouseMove(sender As Object, e As MouseEventArgs) Handles View.MouseMove
        If (e.Button = MouseButtons.Left) AndAlso Not downHitInfo Is Nothing Then
            Dim DragRect As New Rectangle(New Point(downHitInfo.HitPoint.X - SystemInformation.DragSize.Width \ 2, downHitInfo.HitPoint.Y - SystemInformation.DragSize.Height \ 2), SystemInformation.DragSize)
            If Not DragRect.Contains(New Point(e.X, e.Y)) Then
                Dim vInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = View.GetViewInfo
                ' RowsInfo covers only rows on screen, so the index is made relative to
                ' TopRowIndex, e.g. visible index 12 with top row 10 gives entry 2.
                Dim RowIndex As Integer = View.GetVisibleIndex(downHitInfo.RowHandle) - View.TopRowIndex
                downRowInfo = vInfo.RowsInfo(RowIndex)
                ' DoDragDrop returns only after drop or cancel, so both fields are cleared after
                ' the whole drag; the GridHitInfo is the drag data read by DragOver and DragDrop.
                View.GridControl.DoDragDrop(downHitInfo, DragDropEffects.All)
                downHitInfo = Nothing
                downRowInfo = Nothing
            End If
        Else
            downHitInfo = Nothing
            downRowInfo = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Move is allowed only for drags carrying a GridHitInfo while the pointer is over a data row
    ''' of the main view; this effect reaches Grid_GiveFeedback.
    ''' </summary>
    Private Sub Grid_DragOver(sender As Object, e As DragEventArgs) Handles Grid.DragOver
        e.Effect = DragDropEffects.None

        If Not e.Data.GetDataPresent(GetType(DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo)) Then
            Return
        End If
        Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = TryCast(e.Data.GetData(GetType(DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo)), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo)
        If hi Is Nothing Then Return

        Dim gc As DevExpress.XtraGrid.GridControl = (TryCast(sender, DevExpress.XtraGrid.GridControl))
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = (TryCast(gc.MainView, DevExpress.XtraGrid.Views.Grid.GridView))
        ' DragEventArgs gives screen coordinates, so they are converted to grid client coordinates
        ' before hit testing.
        Dim ghi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = View.CalcHitInfo(gc.PointToClient(New Point(e.X, e.Y)))
        If ghi.InRow AndAlso View.IsDataRow(ghi.RowHandle) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ' Zeile verschieben
    Private Sub Grid_DragDrop(sender As Object, e As DragEventArgs) Handles Grid.DragDrop
        ' The target from the last feedback pass is reset right after reading so a later drop
        ' cannot reuse it.
        If Ziel_RowHandle < 0 Then Return
        Dim Args As New ArgsMove
        Args.targetRow = Ziel_RowHandle
        Ziel_RowHandle = -1
        Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = TryCast(e.Data.GetData(GetType(DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo)), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo)
        Args.sourceRow = hi.RowHandle
        Args.Position = Ziel_Position

        ' MoveRow(ArgsMove) performs the move, handed with Args to mFktDirekt.TrySub1.
        mFktDirekt.TrySub1(Of ArgsMove)(Grid, AddressOf MoveRow, Args, True, Nothing)
    End Sub
    ''' <summary>
    ''' Exceptions while building the cursor are swallowed so the drag continues with the current
    ''' cursor.
    ''' </summary>
    Private Sub Grid_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles Grid.GiveFeedback
        Try
            TryGiveFeedback(e)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TryGiveFeedback(e As GiveFeedbackEventArgs)
        If downRowInfo Is Nothing Then Return

        ' Cleared first so that every early return leaves no drop target.
        Ziel_RowHandle = -1
        If e.Effect = DragDropEffects.Move Then
            Dim MousePosOrg As Point = Control.MousePosition
            If View.RowCount <= 0 Then Return

            Dim vInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = View.GetViewInfo
            Dim pnt As Point = Grid.PointToClient(MousePosOrg)
            Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = View.CalcHitInfo(pnt)

            If hi.InDataRow Then
                Dim DragRowHandle As Integer = hi.RowHandle
                Dim topVisibleRowIndex As Integer = View.TopRowIndex
                Dim IndexDragTarget As Integer = View.GetVisibleIndex(DragRowHandle) - topVisibleRowIndex

                ' When the new-item row is the first RowsInfo entry, data rows sit one entry
                ' lower, so the index is shifted by one.
                If vInfo.RowsInfo(0).RowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle Then
                    IndexDragTarget += 1
                End If
                Dim rowInfoTargetRow As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridRowInfo = vInfo.RowsInfo(IndexDragTarget)
                ' Distances to the target row's top and bottom edges; a tie counts as before, e.g.
                ' 3 px below a 20 px row's top gives 3 versus 17, so the drop goes before it.
                Dim dyTopTarget As Integer = Math.Abs(pnt.Y - rowInfoTargetRow.Bounds.Top)
                Dim dyBottomTarget As Integer = Math.Abs(pnt.Y - rowInfoTargetRow.Bounds.Bottom)
                If dyTopTarget < 0 Then dyTopTarget = 0
                If dyBottomTarget < 0 Then dyBottomTarget = 0

                ' insert above if nearer to top else below
                Dim isBefore As Boolean = dyTopTarget <= dyBottomTarget

                Ziel_RowHandle = rowInfoTargetRow.RowHandle
                Ziel_Position = PositionFromIsBefore(isBefore)

                Dim SRH = hi.RowHandle
                Dim SrcRect As Rectangle = downRowInfo.Bounds
                Dim SrcScr As Rectangle = Grid.RectangleToScreen(SrcRect)
                Dim SizePfeil As Size = Pfeil(En.Orientation.Deafult)

                ' Bitmap is the dragged row plus twice the arrow size in each direction, e.g. a
                ' 400 by 20 row with an 18 by 25 arrow gives 436 by 70. HotSpot places the pointer
                ' one arrow width right of its x, at its offset below the target row's top plus
                ' one arrow height.
                Dim PfeileRect As New Rectangle(0, 0, SrcRect.Size.Width + SizePfeil.Width * 2, SrcRect.Size.Height + SizePfeil.Height * 2)
                Dim PfeileRectC As Rectangle = PfeileRect.ExpandAllSides(-SizePfeil.Width * 2, -SizePfeil.Height * 2)

                ' Mauspfeil links vom Pfeil
                Dim HotSpot As Point = New Point(pnt.X + SizePfeil.Width, pnt.Y - rowInfoTargetRow.Bounds.Top + SizePfeil.Height)

                Dim NeuesFeedback As Boolean = True ' mein workaround
                If NeuesFeedback Then
                    pLastHotspot = HotSpot
                    Using bmp As New Bitmap(PfeileRect.Size.Width, PfeileRect.Size.Height)
                        Using Gr As Graphics = Graphics.FromImage(bmp)
                            Gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                            Using thisBrush As New System.Drawing.SolidBrush(Color.White)
                                Gr.FillRectangle(thisBrush, PfeileRect)
                            End Using
                            ' The line goes to the top of PfeileRectC when dropping before the
                            ' target, else to its bottom.
                            Dim PosY As Integer = If(isBefore, PfeileRectC.Top, PfeileRectC.Bottom)
                            DrawPfeileInBmp(Gr, PfeileRect, PosY)
                            ' The default pointer is drawn into the image at HotSpot so the custom
                            ' cursor still shows a normal pointer beside the arrows.
                            Dim cur As Cursor = Cursors.Default
                            Dim tarRect As New Rectangle(HotSpot, cur.Size)
                            cur.Draw(Gr, tarRect)

                            ' White background becomes transparent, leaving arrows, line and
                            ' pointer.
                            bmp.MakeTransparent(Color.White)
                        End Using
                        Dim MousePosNew = Control.MousePosition
                        ' If the mouse moved while drawing, the hot spot belongs to an older
                        ' position, so the cursor is not applied; the next feedback event redraws.
                        If MousePosNew <> MousePosOrg Then Return
                        ' Stops the drag framework from replacing the cursor set below.
                        e.UseDefaultCursors = False
                        Try
                            Cursor.Current = DorraLor.WinForms.FktBitmaps.CreateCursorFromBMP(bmp, pLastHotspot)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End Using
                End If
            End If

        End If
    End Sub

    '-----------List changed Event, um neue, hinzukommende Zeile zu erkennen und einzugliedern-------------------
    Private Sub View_DataSourceChanged(sender As Object, e As EventArgs) Handles View.DataSourceChanged
        TrySetDataSourceBindingList()
    End Sub
    ''' <summary>
    ''' Only ItemAdded is handled; the new item's sort value is set via mFktDirekt.TrySub with the
    ''' grid.
    ''' </summary>
    Private Sub DataSourceBindingList_ListChanged(sender As Object, e As ListChangedEventArgs) Handles DataSourceBindingList.ListChanged
        Select Case e.ListChangedType
            Case ListChangedType.ItemAdded
                Dim NewRowObject As Object = DataSourceBindingList(e.NewIndex)
                mFktDirekt.TrySub(View.GridControl, Sub() DoSetSortToNewRowObject(NewRowObject), True, Nothing)
        End Select
    End Sub
    '----------------------------------------------------------

    Private Sub DrawPfeileInBmp(Gr As Graphics, R As Rectangle, PosY As Integer)

        Dim PenWidth As Integer = 1
        Dim BackColor As Color = Color.LightGray
        Dim PenColor As Color = Color.Black

        Dim d As Integer = 4
        Dim ColorPfeil = Color.DarkBlue
        Dim WidthSpitze As Double = Pfeil.Spitze.Width / 2
        Dim HeightSpitze As Double = Pfeil.Spitze.Height

        Dim SzPfeil As Size = Pfeil(En.Orientation.Deafult)

        Dim WidthStiel As Double = Pfeil.Stiel.Width / 2
        Dim HeightStiel As Double = Pfeil.Stiel.Height

        Dim Ps As New List(Of Point)
        ' Left arrow outline built as relative steps from the start point; with Pfeil and d of 4,
        ' the start y is PosY - 5, DXprel is 6 and WidthSpitze is 9.
        Ps.Add(New Point(0, PosY - WidthStiel - d / 2))
        AddPrel(Ps, Pfeil.Stiel.Height, 0)
        Dim DXprel As Double = (Pfeil.Spitze.Width - Pfeil.Stiel.Width) / 2
        AddPrel(Ps, 0, -DXprel)

        AddPrel(Ps, Pfeil.Spitze.Height, WidthSpitze)
        AddPrel(Ps, -Pfeil.Spitze.Height, WidthSpitze)
        AddPrel(Ps, 0, -DXprel)
        AddPrel(Ps, -Pfeil.Stiel.Height, 0)

        Dim PathPfeil As New Drawing2D.GraphicsPath
        AddPointsToPath(PathPfeil, Ps.ToArray, True)
        Dim CenterH As Integer = R.CenterH
        Dim Ps2 As New List(Of Point)
        ' Right arrow: each point of the left path goes through SpiegelnHor around R.CenterH and
        ' is shifted one pixel left.
        For Each pF As PointF In PathPfeil.PathPoints
            Dim P As Point = pF.ToP
            Dim P2 As Point = P.SpiegelnHor(CenterH)
            P2.X -= 1
            Ps2.Add(P2)
        Next
        Dim PathPfeil2 As New Drawing2D.GraphicsPath
        PathPfeil2.AddPolygon(Ps2.ToArray)

        ' The line runs from one arrow size inside the left edge to one inside the right, at PosY
        ' - d/2, i.e. PosY - 2, 4 px thick.
        Dim Von As Integer = R.Left + SzPfeil.Width
        Dim Bis As Integer = R.Right - SzPfeil.Width
        Const doLiniere As Boolean = True
        Dim Strich_Y As Integer = PosY - d / 2
        Using thisPen As New Pen(ColorPfeil, d)
            If doLiniere Then Gr.DrawLine(thisPen, Von, Strich_Y, Bis, Strich_Y)
            ' The same pen is narrowed to PenWidth and recoloured for the 1 px black arrow
            ' outlines.
            thisPen.Width = PenWidth
            thisPen.Color = PenColor
            Using thisBrush As New System.Drawing.SolidBrush(BackColor)
                Gr.FillPath(thisBrush, PathPfeil)
                Gr.FillPath(thisBrush, PathPfeil2)
            End Using
            Gr.DrawPath(thisPen, PathPfeil)
            Gr.DrawPath(thisPen, PathPfeil2)
        End Using

    End Sub

    ''' <summary>
    ''' Appends the last point of Ps moved through MoveNew by dX and dY; Ps must already hold a
    ''' point.
    ''' </summary>
    Private Sub AddPrel(Ps As List(Of Point), dX As Integer, dY As Integer)
        Dim P As Point = Ps(Ps.Count - 1)
        Ps.Add(P.MoveNew(dX, dY))
    End Sub

    ''' <summary>
    ''' Joins consecutive points and, with Close, adds a segment between last and first; fewer than
    ''' two points add nothing.
    ''' </summary>
    Private Sub AddPointsToPath(Path As Drawing2D.GraphicsPath, Points As Point(), Close As Boolean)
        If Points.Count < 2 Then Return
        For i As Integer = 1 To Points.Count - 1
            Path.AddLine(Points(i - 1), Points(i))
        Next
        If Close Then
            Path.AddLine(Points(0), Points(Points.Count - 1))
        End If
    End Sub

#End Region ' Private Properties
    Public Sub MoveFocusedRow(MoveTo As En.MoveTo)
        MoveRow(View.FocusedRowHandle, MoveTo)
    End Sub
    '#########################################################################################
    Public Sub MoveRow(RowHandle As Integer, MoveTo As En.MoveTo)
        Dim Args As New ArgsMove
        Args.sourceRow = RowHandle
        ' Top and Up place the row before the target, Down and Bottom after it, e.g. Up on handle
        ' 5 targets 4; other MoveTo values leave target 0 with the default Position.
        Select Case MoveTo
            Case En.MoveTo.Top
                Args.targetRow = 0
                Args.Position = En.Position.Davor
            Case En.MoveTo.Up
                Args.targetRow = Args.sourceRow - 1
                Args.Position = En.Position.Davor
            Case En.MoveTo.Down
                Args.targetRow = Args.sourceRow + 1
                Args.Position = En.Position.Dahinter
            Case En.MoveTo.Bottom
                Args.targetRow = View.DataRowCount - 1
                Args.Position = En.Position.Dahinter
        End Select
        MoveRow(Args)
    End Sub
    ''' <summary>
    ''' Renumbers inside BeginUpdate/BeginSort so the view re-sorts once, in EndSort, after all
    ''' values are written; Finally ends both even when renumbering throws.
    ''' </summary>
    Public Sub MoveRow(e As ArgsMove)
        If e.sourceRow = e.targetRow Then Return
        If View.IsValidRowHandle(e.sourceRow) = False Then Return
        If View.IsValidRowHandle(e.targetRow) = False Then Return

        View.CloseAndUpdate
        View.BeginUpdate()
        View.BeginSort()

        Try
            MoveRow1(e)
        Catch ex As Exception
            Throw
        Finally
            View.EndSort()
            View.EndUpdate()
        End Try
        ' Scrolls to the row MoveRow1 focused.
        View.MakeRowVisible(View.FocusedRowHandle)
    End Sub
    ''' <summary>
    ''' Each handle is taken as the row's current position; RowHandles maps handle to new sort
    ''' value, so afterwards the values run 0 to DataRowCount - 1.
    ''' </summary>
    Private Sub MoveRow1(e As ArgsMove)
        Dim RowHandlesToUpdate As New List(Of Integer)
        '----------------------------------------------
        Dim RowHandles As New List(Of Integer)
        For i = 0 To View.DataRowCount - 1
            RowHandles.Add(i)
        Next
        Dim nZielHandle As Integer = e.targetRow
        Dim nSourceHandle As Integer = e.sourceRow

        ' Moving down: Davor means the slot above the target, so the end drops by one and rows in
        ' between move up. E.g. source 1, target 4, Davor: nZielHandle 3, rows 2 and 3 get 1 and
        ' 2, row 1 gets 3, order 0,2,3,1,4.
        If nSourceHandle < e.targetRow Then
            If e.Position = En.Position.Davor Then nZielHandle -= 1 ' ZielRH um eins zurück versetzen
            If e.sourceRow = nZielHandle Then Return  'ist schon dort, wo es hin soll?
            For i As Integer = nSourceHandle + 1 To nZielHandle
                RowHandles(i) -= 1
            Next
            RowHandles(e.sourceRow) = nZielHandle
            RowHandlesToUpdate = RowHandles
        ElseIf nSourceHandle > e.targetRow Then
            Dim PosVon As Integer = 0
            If e.Position = En.Position.Dahinter Then nZielHandle += 1 ' ZielRH um eins vorwärts versetzen
            If e.sourceRow = nZielHandle Then Return  'ist schon dort, wo es hin soll?
            For i As Integer = e.sourceRow - 1 To nZielHandle Step -1
                RowHandles(i) += 1
            Next
            RowHandles(e.sourceRow) = nZielHandle
            RowHandlesToUpdate = RowHandles
        End If


        '-----------------------------------------------
        DoUpdateRows(RowHandlesToUpdate)

        View.FocusedRowHandle = nZielHandle
    End Sub
    ''' <summary>
    ''' List index is the row handle and the item its new value; on failure the message gets a note
    ''' naming the view and the exception is rethrown.
    ''' </summary>
    Friend Overridable Sub DoUpdateRows(RowHandlesToUpdate As List(Of Integer))
        Dim ImmediateUpdateRowPosition = View.OptionsBehavior.ImmediateUpdateRowPosition
        Try
            For i = 0 To RowHandlesToUpdate.Count - 1
                DoUpdateRow(i, RowHandlesToUpdate(i))
            Next
        Catch ex As Exception
            ex.AppendExMessage("NeuDurchnummerieren in " & View.Name, vbCrLf)
            Throw
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Unchanged values are skipped, so only rows whose position changed are written, inside
    ''' BeginEdit/EndEdit when the row implements IEditableObject.
    ''' </summary>
    Public Sub DoUpdateRow(Rh As Integer, NewSortValue As Integer)
        Dim OldSortValue As Integer = View.GetRowCellValue(Rh, SortFieldname)
        If OldSortValue = NewSortValue Then Return


        Dim EditableRow As IEditableObject = TryCast(View.GetRow(Rh), IEditableObject)
        If EditableRow IsNot Nothing Then EditableRow.BeginEdit()

        View.SetRowCellValue(Rh, SortFieldname, NewSortValue)

        If EditableRow IsNot Nothing Then EditableRow.EndEdit()

    End Sub
    Public Shared Function PositionFromIsBefore(IsBefore As Boolean) As En.Position
        If IsBefore Then
            Return En.Position.Davor
        Else
            Return En.Position.Dahinter
        End If
    End Function
    '-----------List changed Event, um neue, hinzukommende Zeile zu erkennen und einzugliedern-------------------
    Private Sub TrySetDataSourceBindingList()
        ' Assigning the WithEvents field moves the ListChanged handler to the new list, or
        ' detaches it when the source is not an IBindingList.
        DataSourceBindingList = TryCast(View?.DataSource, System.ComponentModel.IBindingList)
        If Not DataSourceBindingList Is Nothing Then
            Dim FieldProperties As PropertyDescriptorCollection = ListBindingHelper.GetListItemProperties(DataSourceBindingList)
            ' Case-sensitive lookup; Nothing if the items lack the property.
            SortFieldPropertyDescriptor = FieldProperties.Find(SortFieldname, False)
        End If
    End Sub
    ''' <summary>
    ''' A value below 1 puts the item after all others, e.g. existing 0, 1, 2 give it 3, converted
    ''' to the property's own type.
    ''' </summary>
    Private Sub DoSetSortToNewRowObject(NewRowObject As Object)
        If NewRowObject Is Nothing Then Return

        Dim vorh_SortVal As Double = SortFieldPropertyDescriptor.GetValue(NewRowObject)

        ' Sortierwert aktualisiren, falls Einfügezeile
        If vorh_SortVal < 1 Then
            Dim maxSortValue As Double = GetMaxSortValue()
            Dim neuSortVal As Object = Convert.ChangeType(maxSortValue + 1, SortFieldPropertyDescriptor.PropertyType)
            SortFieldPropertyDescriptor.SetValue(NewRowObject, neuSortVal)
        End If

    End Sub
    ''' <summary>
    ''' Starts from 0, so an empty list or only negative values yield 0 and the new item gets 1.
    ''' </summary>
    Private Function GetMaxSortValue() As Double
        Dim maxSortValue As Double = 0
        For Each item In DataSourceBindingList
            Dim thisSortVal As Double = SortFieldPropertyDescriptor.GetValue(item)
            If maxSortValue < thisSortVal Then maxSortValue = thisSortVal
        Next
        Return maxSortValue
    End Function
    '----------------------------------------------------------


End Class

End Namespace
