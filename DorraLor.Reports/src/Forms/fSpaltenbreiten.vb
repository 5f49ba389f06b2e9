' Lets the user edit the widths of one report table row's cells in a grid and write them back to
' that row. The owner must set XRTableRow before the form loads. On load, each XRTableCell is
' wrapped in a cTableCell, and the wrappers are collected in a cTableCells list that is bound to
' the grid. The absolute width editor is limited by the row's width. Pressing übernehmen raises
' Uebernommen, then rebuilds the row's cells from the wrappers in list order and resizes the table
' to the summed width.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraReports.UI
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DorraLor.Reports.Helpers.AnpassenColumns

Namespace Forms

    Public Class fSpaltenbreiten

        Class cTableCells
            Inherits cAnpassen(Of cTableCell)

            ''' <summary>
            ''' Clears earlier entries first, so a second call does not duplicate cells. Wrappers
            ''' keep the row's cell order, and SetAktiv runs only once the whole list is filled.
            ''' </summary>
            Public Sub FromXRTableRow(Row As XRTableRow)
                Columns.Clear()
                For Each XrCell In Row.Cells
                    Dim Cell As cTableCell = cTableCell.FromXRTableCell(XrCell)
                    Columns.Add(Cell)
                Next
                SetAktiv()
            End Sub

        End Class

        Class cTableCell
            Inherits cColumn

            ''' <summary>
            ''' Used for rows created without an existing cell. The wrapper starts as NewName with
            ''' width 50 and Anpassen False, then gets a fresh XRTableCell built from the base
            ''' class's name and absolute width, which DoUebernehmen can insert into the row.
            ''' </summary>
            Public Sub New()
                Me.New("NewName", 50, False, Nothing)
                Tag = GetNewXrCell()
            End Sub

            Public Sub New(Name As String, Breite As Double, Anpassen As Boolean, XrCell As XRTableCell)
                MyBase.New(Name, Breite, Anpassen, XrCell)
            End Sub

            Public Shared Function FromXRTableCell(XrCell As XRTableCell) As cTableCell
                ' Every wrapped cell starts with Anpassen False and its current WidthF. The
                ' original XRTableCell is handed to the base so the same object can be put back
                ' into the row.
                Return New cTableCell(XrCell.Name, XrCell.WidthF, False, XrCell)
            End Function

            Public Function GetNewXrCell() As XRTableCell
                Dim Cell As New XRTableCell
                Cell.Name = ColumnName
                Cell.WidthF = WitdhAbsolut
                Return Cell
            End Function

        End Class

        Private Sub fSpaltenbreiten_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
            ' InitView must run before DatenSetzen, because it fetches the two spin editors whose
            ' ranges DatenSetzen sets.
            InitView()
            FktRadioGroup.Enum_Values_Auf_Items(Of DorraLor.Reports.Helpers.AnpassenColumns.ModeColumnAnpassen)(
                New RadioGroup() {Me.ModeColumnAnpassen})
        End Sub

        Private Sub fSpaltenbreiten_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
            GvCells.Init_Allow(CanAddAndDel, CanAddAndDel, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom, True, False)
            GvCells.Init_Selection(True, DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect, DevExpress.Utils.EditorShowMode.Click, 30)
            DatenSetzen()
            ' Hooked only after DatenSetzen, since TableCells is Nothing until that call creates
            ' it.
            AddHandler TableCells.Columns.Exception, AddressOf EhException
        End Sub

        Private Sub InitView()
            With Me.GvCells
                .OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
                Dim ColInfos As List(Of FktColumnInfoGridView.ColumnInfoGridColumn) = _
                    FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of cColumn)(Me.GvCells, Nothing, Nothing)
                ' Keeps the spin editors of both width columns so DatenSetzen can bound them. The
                ' lookup is by field name, so renaming those properties breaks it.
                rpiWitdhAbsolut = ColInfos.FindFirst(Function(x As FktColumnInfoGridView.ColumnInfoGridColumn) x.GridColumn.FieldName = "WitdhAbsolut").GridColumn.ColumnEdit
                rpiWitdhRelativ = ColInfos.FindFirst(Function(x As FktColumnInfoGridView.ColumnInfoGridColumn) x.GridColumn.FieldName = "WitdhRelativ").GridColumn.ColumnEdit
                ' Footer totals use one decimal; for example, cells of 120.5 and 179.5 show 300.0.
                ._Init_Summen_Spalte("WitdhAbsolut", DevExpress.Data.SummaryItemType.Sum, "{0:0.0}", True)
                ._Init_Summen_Spalte("WitdhRelativ", DevExpress.Data.SummaryItemType.Sum, "{0:0.0}", True)
                With Me.NavCells
                    .TxtHeader.Caption = "Cells"
                    .Control = Me.GvCells
                    ' CanAddAndDel is always False, so the add, copy and delete buttons are never
                    ' created.
                    If CanAddAndDel Then
                        ._Add_NavButtonAddNew("BtnAddNew", "neue Zeile erzeugen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.WennAllowNew, Nothing)
                        ._Add_ActionButtonCopy("CopyCurrent", 1, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, Nothing, Nothing)
                        ._Add_NavButtonDelete("BtnDeleteCurrentItem", "markierte Zeilen löschen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.WennAllowDeleteUndMarkiert, Nothing)
                    End If
                    ' Always enabled and right-aligned; it routes to the same handler as
                    ' btnUebernehmen.
                    ._Add_BarButton("UE", "übernehmen", 100, My.Resources.arrow_right_blue_16x16_32, True, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph, "", DorraLor.En.EnablenWie.Immer, AddressOf btnUebernehmen_Click, Nothing).Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
                End With
                ._Spalten_NotAllowEdit_WennReadOnly()
            End With
        End Sub

        Private Sub DatenSetzen()
            ' Each call builds a new list, so the grid and the layout group are rebound to fresh
            ' wrappers.
            Me.TableCells = New cTableCells
            TableCells.FromXRTableRow(XRTableRow)
            Me.GrdCells.DataSource = TableCells.Columns
            Dim Binds As List(Of System.Windows.Forms.Binding) = _
                    FktBaseEdits.BindLayoutControlGroupsToDataSource(
                        TableCells,
                        New DevExpress.XtraLayout.LayoutControlGroup() {lcgZeile},
                        False)
            EnablenLautModeAnpassen()

            rpiWitdhAbsolut.MinValue = 0
            ' For a row 300 wide, absolute widths range over 0 to 300 and relative widths over 0
            ' to 100.
            rpiWitdhAbsolut.MaxValue = XRTableRow.WidthF
            rpiWitdhRelativ.MinValue = 0
            rpiWitdhRelativ.MaxValue = 100
        End Sub

        Private Sub EhException(Sender As cColumns(Of cTableCell), TypException As TypException)
            Select Case TypException
            Case DorraLor.Reports.Helpers.AnpassenColumns.TypException.AnzahlAnpassenLtMin
                DoMsgExAnzahlAnpassen()
            Case DorraLor.Reports.Helpers.AnpassenColumns.TypException.LautModeZero, DorraLor.Reports.Helpers.AnpassenColumns.TypException.Not_Between
                ' For a row 300 wide, the placeholder becomes 300, so the text ends with "bzw. 300
                ' (absolut) sein!".
                Dim Msg As String = "Die Summen der Spalten müssen>0 und kleiner 100 (relativ) bzw. $abs (absolut) sein!".Rpl("$abs", CStr(XRTableRow.WidthF), StringComparison.OrdinalIgnoreCase)
                MsgDxEx(Me, Msg)
            End Select
        End Sub

#Region "übernehmen"


        Private rpiWitdhAbsolut As RepositoryItemSpinEdit
        Private rpiWitdhRelativ As RepositoryItemSpinEdit

#End Region

        Public Event Uebernommen(Sender As fSpaltenbreiten, e As EventArgs)

        Private WithEvents mTableCells As cTableCells

        Public Property TableCells As cTableCells
            Get
                Return mTableCells
            End Get
            Set(value As cTableCells)
                mTableCells = value
            End Set
        End Property

        Private mXRTableRow As XRTableRow

        Public Property XRTableRow As XRTableRow
            Get
                Return mXRTableRow
            End Get
            Set(value As XRTableRow)
                mXRTableRow = value
            End Set
        End Property

        Private ReadOnly Property Report As XtraReport
            Get
                ' Requires XRTableRow to be set; otherwise the access fails.
                Return XRTableRow.RootReport
            End Get
        End Property

#Region "Properties"

        Private ReadOnly Property CanAddAndDel As Boolean
            Get
                Return False
            End Get
        End Property

#End Region

#Region "Buttons"

        Private Sub btnUebernehmen_Click(sender As Object, e As EventArgs) Handles btnUebernehmen.Click
            Me.TrySub(AddressOf DoUebernehmen, True, Nothing)
        End Sub

#End Region

#Region "Events"

        Private Sub GvCells_RowDeleting(sender As Object, e As DevExpress.Data.RowDeletingEventArgs) Handles GvCells.RowDeleting
            ' Takes the list from GetColumnsLautAnpassen(True) and removes the row being deleted.
            ' If only one column is adjusted and it is deleted, the count drops to 0, so the
            ' deletion is cancelled and the user is told.
            Dim Lst = TableCells.Columns.GetColumnsLautAnpassen(True) : Dim lRemoved As Boolean = Lst.Remove(e.Row)
            If Lst.Count = 0 Then
                e.Cancel = True : DoMsgExAnzahlAnpassen()
            End If
        End Sub

        Private Sub DoMsgExAnzahlAnpassen()
            MsgDxEx(Me, "Es muss mindestens 1 Spalte zum Anpassen übrig bleiben!")
        End Sub

#End Region

#Region "private Methoden"

        Private Sub DoUebernehmen()
            ' Raised before the row is changed, so handlers still see the old cells and widths.
            RaiseEvent Uebernommen(Me, EventArgs.Empty)
            'XRTableRow ändern
            With XRTableRow.Table
                ' BeginInit and EndInit bracket all changes, so the table handles the width change
                ' and the cell swap as one update.
                .BeginInit()
                .WidthF = TableCells.GesamtBreite
                XRTableRow.Cells.Clear()
                ' Cells are re-added in the list's current order, each from its wrapper's Tag, and
                ' the table width becomes the sum the list reports.
                For Each Cell In TableCells.Columns
                    Dim XrCell As XRTableCell = Cell.Tag
                    XRTableRow.Cells.Add(XrCell)
                    XrCell.WidthF = Cell.WitdhAbsolut
                Next
                .EndInit()
            End With
        End Sub

        Private Sub EnablenLautModeAnpassen()
            ' Disables the total width field no matter which adjustment mode is chosen.
            GesamtBreite.Enabled = False
        End Sub


#End Region

    End Class


End Namespace
