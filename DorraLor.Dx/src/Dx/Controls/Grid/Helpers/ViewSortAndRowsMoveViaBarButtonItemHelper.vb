' Connects a GridView and a set of bar buttons to a ViewSortAndRowsMoveViaMouseHelper so that the
' user can move the focused row to the top, one up, one down or to the bottom, restore an
' ascending sort on one field, adopt the current order as the new numbering, and renumber all
' rows. The constructor creates the helper, stores the buttons, fills the optional drop-down,
' applies the default sort and sets the enabled states. The view events and the drop-down's
' GetItemData re-run DO_Enablen_Buttons. Row moves and renumbering are passed on to the helper,
' which also holds the sort field name.
Option Explicit On
Option Strict Off

Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.En
Imports DorraLor.Extensions
Imports Szenario

Namespace Dx.Controls.Grid.Helpers

    Public Class ViewSortAndRowsMoveViaBarButtonItemHelper

        ''' <summary>
        ''' Does the actual row moving and renumbering. SortFieldname reads from it, so it must
        ''' exist before any other member is used.
        ''' </summary>
        Private WithEvents SortViaMouse As ViewSortAndRowsMoveViaMouseHelper

        Private WithEvents VIEW As GridView

        Private WithEvents btn_TOP As BarButtonItem = Nothing
        Private WithEvents btn_UP As BarButtonItem = Nothing
        Private WithEvents btn_DOWN As BarButtonItem = Nothing
        Private WithEvents btn_BOTTOM As BarButtonItem = Nothing
        Private WithEvents btn_DROP As BarSubItem = Nothing

        ''' <summary>
        ''' When True, Add_Drop_Items gives the drop-down its own glyph and shows it next to the
        ''' caption.
        ''' </summary>
        Private btn_DROP_Image_Setzen As Boolean


        ''' <summary>
        ''' Created only in Add_Drop_Items, so they stay Nothing when no drop-down is passed in. The
        ''' renumber button also stays Nothing when it is not requested, which is why every use
        ''' checks for Nothing.
        ''' </summary>
        Private WithEvents btn_SORT_ALT As BarButtonItem = Nothing
        Private WithEvents btn_SORT_UEBERNEHMEN As BarButtonItem = Nothing
        Private WithEvents btn_RenumberAllVisibleRows As BarButtonItem = Nothing

        Private ReadOnly Property SortFieldname As String
            Get
                Return SortViaMouse.SortFieldname
            End Get
        End Property


        Sub New(ByVal VIEW As GridView, ByVal SortFieldname As String,
                ByVal btn_TOP As BarButtonItem, ByVal btn_UP As BarButtonItem,
                ByVal btn_DOWN As BarButtonItem, ByVal btn_BOTTOM As BarButtonItem,
                ByVal btn_DROP As BarSubItem,
                ByVal Mit_Btn_RenumberAllVisibleRows As Boolean,
                ByVal btn_DROP_Image_Setzen As Boolean,
                ByVal MitRowsMoveViaMouse As Boolean)

            ' Created first because SortFieldname and the later calls in this constructor read
            ' from the helper.
            SortViaMouse = New ViewSortAndRowsMoveViaMouseHelper(VIEW, SortFieldname, MitRowsMoveViaMouse)

            Me.VIEW = VIEW
            Me.btn_TOP = btn_TOP
            Me.btn_UP = btn_UP
            Me.btn_DOWN = btn_DOWN
            Me.btn_BOTTOM = btn_BOTTOM
            Me.btn_DROP = btn_DROP

            Me.btn_DROP_Image_Setzen = btn_DROP_Image_Setzen

            ' The menu items must exist before DO_Enablen_Buttons runs, so that their Enabled
            ' state is set on the first pass.
            Add_Drop_Items(Mit_Btn_RenumberAllVisibleRows)
            DO_Sort_Alt_Sort()
            DO_Enablen_Buttons()

        End Sub

        Private Sub Add_Drop_Items(ByVal Mit_Btn_RenumberAllVisibleRows As Boolean)

            ' With no drop-down, none of the three menu buttons is created.
            If btn_DROP Is Nothing Then Exit Sub

            If btn_DROP_Image_Setzen Then
                btn_DROP.Glyph = My.Resources.sort_descending_16
                btn_DROP.PaintStyle = BarItemPaintStyle.CaptionGlyph
            End If

            ' The drop-down itself goes to SORT_ItemClick as well, where it only acts if its Name
            ' matches one of the cases.
            AddHandler btn_DROP.ItemClick, AddressOf SORT_ItemClick

            Dim BM As DevExpress.XtraBars.BarManager = btn_DROP.Manager
            btn_SORT_ALT = Add_BTN(BM, "SORT_ALT",
                                   "Standard-Sortierfolge wieder herstellen",
                                   My.Resources.cancel_16)
            btn_SORT_UEBERNEHMEN = Add_BTN(BM, "SORT_UEBERNEHMEN",
                                           "die aktuelle Sortierfolge als Standard übernehmen",
                                           My.Resources.check_16)
            If Mit_Btn_RenumberAllVisibleRows Then
                btn_RenumberAllVisibleRows = Add_BTN(BM, "RenumberALL",
                                                     "View neu durchnummerieren",
                                                     My.Resources.sort_descending_16)
            End If

        End Sub

        Private Function Add_BTN(ByVal BM As DevExpress.XtraBars.BarManager, ByVal Name As String,
                                 ByVal Caption As String, ByVal Glyph As Image) As BarButtonItem

            ' Built on the drop-down's own BarManager so that it can be added to that drop-down.
            Dim BTN As BarButtonItem = New BarButtonItem(BM, Caption)
            With BTN
                .Name = Name
                .Glyph = Glyph
                .Visibility = BarItemVisibility.Always
            End With

            ' SORT_ItemClick dispatches by Name. The name "RenumberALL" matches no case there;
            ' that button reaches its own Handles method through its WithEvents field instead.
            AddHandler BTN.ItemClick, AddressOf SORT_ItemClick
            btn_DROP.AddItem(BTN)

            Return BTN


        End Function


        ''' <summary>
        ''' Refreshes the enabled states just before the drop-down shows its items.
        ''' </summary>
        Private Sub btn_DROP_GetItemData(sender As Object, e As EventArgs) Handles btn_DROP.GetItemData
            DO_Enablen_Buttons()
        End Sub

        Private Sub SORT_ItemClick(sender As Object, e As ItemClickEventArgs)

            Select Case e.Item.Name

                Case "SORT_ALT"
                    DO_Sort_Alt()

                Case "SORT_UEBERNEHMEN"
                    DO_Sort_Uebernehmen()

            End Select


        End Sub

        Private Sub btn_TOP_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btn_TOP.ItemClick
            SortViaMouse.MoveFocusedRow(MoveTo.Top)
        End Sub

        Private Sub btn_UP_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btn_UP.ItemClick
            SortViaMouse.MoveFocusedRow(MoveTo.OneUp)
        End Sub

        Private Sub btn_DOWN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btn_DOWN.ItemClick
            SortViaMouse.MoveFocusedRow(MoveTo.OneDown)
        End Sub

        Private Sub btn_BOTTOM_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btn_BOTTOM.ItemClick
            SortViaMouse.MoveFocusedRow(MoveTo.Bottom)
        End Sub

        Private Sub btn_RenumberAllVisibleRows_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btn_RenumberAllVisibleRows.ItemClick
            ' The grid control and NeuDurchnummerieren are passed to mFktDirekt.TrySub rather than
            ' called directly.
            mFktDirekt.TrySub(VIEW.GridControl, AddressOf NeuDurchnummerieren, True, Nothing)
        End Sub

        Private Sub VIEW_RowCountChanged(sender As Object, e As EventArgs) Handles VIEW.RowCountChanged
            DO_Enablen_Buttons()
        End Sub

        Private Sub VIEW_FocusedRowObjectChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles VIEW.FocusedRowObjectChanged
            DO_Enablen_Buttons()
        End Sub

        ''' <summary>
        ''' A new data source resets the view to the ascending sort on the sort field.
        ''' </summary>
        Private Sub VIEW_DataSourceChanged(sender As Object, e As EventArgs) Handles VIEW.DataSourceChanged
            DO_Sort_Alt_Sort()
        End Sub

        Private Sub VIEW_EndSorting(sender As Object, e As EventArgs) Handles VIEW.EndSorting
            DO_Enablen_Buttons()
        End Sub


        Private Sub DO_Enablen_Buttons()

            Dim IstGültigeSortierung As Boolean = False

            ' A sort counts as valid only with exactly one sorted column, the sort field, in
            ' ascending order. Adding a second sort column, or sorting descending, disables all
            ' four move buttons.
            If VIEW.SortedColumns.Count = 1 Then
                Dim Sort_Column As DevExpress.XtraGrid.Columns.GridColumn = VIEW.SortedColumns.Item(0)

                If Sort_Column.FieldName = SortFieldname Then
                    If Sort_Column.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending Then
                        IstGültigeSortierung = True
                    End If
                End If

            End If

            Dim NR As Integer = VIEW.FocusedRowHandle

            ' Group rows have handles that IsDataRow rejects. For example, with 3 data rows and
            ' focus on handle 2, the focus is on the last row, so Down and Bottom are disabled
            ' while Top and Up stay enabled.
            Dim FokusIstZeile As Boolean = VIEW.IsDataRow(NR)
            Dim FokusIstErsteZeile As Boolean = (NR = 0)
            Dim FokusIstLetzteZeile As Boolean = (NR = VIEW.DataRowCount - 1)

            ' The move and sort-menu buttons need at least two data rows; with one row or none,
            ' all of them are disabled.
            Dim OK_FOKUS_oBEREICH_OHNE_ERSTE As Boolean = (VIEW.DataRowCount > 1)

            Dim NICHT_Gefiltert As Boolean = Not VIEW.HasFilter

            FktBars.Enablen(NICHT_Gefiltert And IstGültigeSortierung And FokusIstZeile And (Not FokusIstErsteZeile) And OK_FOKUS_oBEREICH_OHNE_ERSTE, New BarItem() {btn_TOP, btn_UP})
            FktBars.Enablen(NICHT_Gefiltert And IstGültigeSortierung And FokusIstZeile And (Not FokusIstLetzteZeile) And OK_FOKUS_oBEREICH_OHNE_ERSTE, New BarItem() {btn_DOWN, btn_BOTTOM})

            ' Restoring the sort is offered only while the current sort is not valid. Adopting the
            ' order also requires that no filter is set, because NeuDurchnummerieren numbers only
            ' the DataRowCount rows the view shows.
            Dim OK_ALT_SORT As Boolean = (Not IstGültigeSortierung) And FokusIstZeile And OK_FOKUS_oBEREICH_OHNE_ERSTE
            If btn_SORT_ALT IsNot Nothing Then btn_SORT_ALT.Enabled = OK_ALT_SORT
            If btn_SORT_UEBERNEHMEN IsNot Nothing Then btn_SORT_UEBERNEHMEN.Enabled = OK_ALT_SORT And NICHT_Gefiltert

            If btn_RenumberAllVisibleRows IsNot Nothing Then btn_RenumberAllVisibleRows.Enabled = Not VIEW.HasFilter

        End Sub


        Private Sub DO_Sort_Alt()
            mFktDirekt.TrySub(VIEW.GridControl, AddressOf DO_Sort_Alt_Sort, True, Nothing)
        End Sub

        Private Sub DO_Sort_Uebernehmen()
            mFktDirekt.TrySub(VIEW.GridControl, AddressOf DO_Sort_Uebernehmen_Sort, True, Nothing)
        End Sub

        Sub DO_Sort_Alt_Sort()
            ' If the view has no column for the sort field, it returns without changing the sort
            ' or the button states.
            If VIEW.Columns.ItemByFieldName(SortFieldname) Is Nothing Then Exit Sub
            ' BeginDataUpdate and EndDataUpdate bracket the clear-and-add, so the view is
            ' refreshed once with the final sort.
            VIEW.BeginDataUpdate()
            VIEW.ClearSorting()
            VIEW.SortInfo.Add(VIEW.Columns(SortFieldname), DevExpress.Data.ColumnSortOrder.Ascending)
            VIEW.EndDataUpdate()
            ' Needed because EndDataUpdate alone does not refresh the button states here.
            DO_Enablen_Buttons()
        End Sub

        Private Sub DO_Sort_Uebernehmen_Sort()

            VIEW.BeginDataUpdate()
            ' Renumbering comes before ClearSorting, while the row handles 0 to n-1 still follow
            ' the order the user sees.
            NeuDurchnummerieren()
            VIEW.ClearSorting()
            VIEW.SortInfo.Add(VIEW.Columns(SortFieldname), DevExpress.Data.ColumnSortOrder.Ascending)
            VIEW.EndDataUpdate()

        End Sub

        ''' <summary>
        ''' Collects the handles 0 to DataRowCount-1 in display order and hands them to the helper.
        ''' For example, 4 visible rows give 0, 1, 2, 3; an empty view gives an empty list.
        ''' </summary>
        Sub NeuDurchnummerieren()
            Dim Liste As List(Of Integer) = New List(Of Integer)
            For i As Integer = 0 To VIEW.DataRowCount - 1
                Liste.Add(i)
            Next
            SortViaMouse.DoUpdateRows(Liste)
        End Sub


        Private Function ZeileNr_OK(ByVal NR As Integer) As Boolean
            Return VIEW.IsDataRow(NR)
        End Function


    End Class

End Namespace
