' Builds and configures DevExpress grid columns from the ColumnInfo metadata registered for a row
' type. The Populate overloads look up the type's TypeColumnInfos in GlobalInfos and filter its
' field names through the use and not-use lists. They then create columns inside one
' BeginUpdate/EndUpdate pair, first building bands for a banded view, and finally copy the
' table-level options onto the view. AssignColumnInfosToGridView creates nothing: it only
' configures columns already in the view. The shared CreatingColumn and ColumnCreated events, and
' the shared PraefixColumnName, apply to every grid view handled here.
Imports System.ComponentModel
Imports DorraLor.Attr.Daten
Imports DorraLor.Controls
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Helpers
Imports DorraLor.Extensions

Namespace Dx
Partial Public Class FktColumnInfoGridView
  Public Shared Property NavBar As Controls.NavBar.TNavBar


#Region "ColumnCreated"

  ''' <summary>
  ''' Carries the metadata and column pair after all settings have been applied, so a ColumnCreated
  ''' handler sees the final column.
  ''' </summary>
  Public Class ColumnCreatedEventArgs
    Inherits EventArgs
    Public ReadOnly Property GridColumn As GridColumn = Nothing
    Public ReadOnly Property ColumnInfo As ColumnInfo
    Public Sub New(ColumnInfo As ColumnInfo, ByVal GridColumn As GridColumn)
      Me.ColumnInfo = ColumnInfo
      Me.GridColumn = GridColumn
    End Sub
  End Class

  Public Shared Event ColumnCreated As EventHandler(Of ColumnCreatedEventArgs)
  ''' <summary>
  ''' The event is Shared, so it is raised with a Nothing sender; handlers must identify the grid
  ''' through the column.
  ''' </summary>
  Private Shared Function OnColumnCreated(ColumnInfoGridColumn As ColumnInfoGridColumn) As ColumnCreatedEventArgs
    Dim e As New ColumnCreatedEventArgs(ColumnInfoGridColumn.ColumnInfo, ColumnInfoGridColumn.GridColumn)
    RaiseEvent ColumnCreated(Nothing, e)
    Return e
  End Function

#End Region

#Region "CreatingColumn"

  ''' <summary>
  ''' A CreatingColumn handler may set NewGridColumnInstanz to supply its own column; if it stays
  ''' Nothing, a new tColumn is built. Band placement later needs a BandedGridColumn, so in a banded
  ''' view a plain GridColumn supplied here is not put into any band.
  ''' </summary>
  Public Class CreatingColumnEventArgs
    Inherits EventArgs
    Public Property NewGridColumnInstanz As GridColumn
    Public ReadOnly Property ColumnInfo As ColumnInfo
    Public ReadOnly Property TypeColumnInfos As TypeColumnInfos
    Public Sub New(TypeColumnInfos As TypeColumnInfos, ByVal ColumnInfo As ColumnInfo)
      ' The properties are ReadOnly auto-properties, so their backing fields are set directly.
      Me._ColumnInfo = ColumnInfo
      Me._TypeColumnInfos = TypeColumnInfos
    End Sub
  End Class

  Public Shared Event CreatingColumn As EventHandler(Of CreatingColumnEventArgs)
#End Region


  ''' <summary>
  ''' PraefixColumnName
  ''' Mit Sétzen von ColumnInfo.FieldName zur Grid
  ''' <BR>Default: 'Col'</BR>
  ''' </summary>
  Public Shared Property PraefixColumnName As String = "Col"

  ''' <summary>
  ''' Pairs one ColumnInfo with its grid column; IsNew is True when the column had to be created
  ''' rather than found in the view.
  ''' </summary>
  Public Class ColumnInfoGridColumn
    Property ColumnInfo As ColumnInfo
    Property GridColumn As GridColumn
    Property IsNew As Boolean = False

    Public Sub New(ColumnInfo As ColumnInfo, GridColumn As GridColumn)
      Me.ColumnInfo = ColumnInfo
      Me.GridColumn = GridColumn
    End Sub

    Public Overrides Function ToString() As String
      Return String.Format("{0}", ColumnInfo?.ToString())
    End Function
  End Class


  Public Shared Function PopulateGridColumnsFromColumnInfos(Of T)(GridView As GridView, Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                                                 Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoGridColumn)
    Return PopulateGridColumnsFromColumnInfos(GridView, GetType(T), ColumnNamesUse, ColumnNamesNotUse)
  End Function

  ''' <summary>
  ''' Create Grid Columns from ColumnDefinitions by .FieldName
  ''' </summary>
  Public Shared Function PopulateGridColumnsFromColumnInfos(GridView As GridView, TypeOfRow As Type,
                                                            Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                                                            Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoGridColumn)
    ' The type's column metadata comes from the global registry, so every grid bound to the same
    ' row type shares one TypeColumnInfos.
    Dim TypeColumnInfos As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)

    Return PopulateGridColumnsFromColumnInfos(GridView, TypeColumnInfos, ColumnNamesUse, ColumnNamesNotUse)
  End Function

  ''' <summary>
  ''' Create Grid Columns from ColumnDefinitions by .FieldName
  ''' </summary>
  Public Shared Function PopulateGridColumnsFromColumnInfos(GridView As GridView, TypeColumnInfos As TypeColumnInfos,
                                                            Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                                                            Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing,
                                                            Optional ByVal AuchTableInfosToView As Boolean = True) As List(Of ColumnInfoGridColumn)


    Dim FieldNames As String() = TypeColumnInfos.ColumnInfoLst.GetAllFieldNames()
    ' The full field-name list is narrowed by the use and not-use lists; the result is the only
    ' set of fields considered afterwards.
    Dim FieldNamesUse As String() = FktString.GetStringsToUseReal(FieldNames.ToArray(), ColumnNamesUse, ColumnNamesNotUse).ToArray

    Return PopulateColumnsFromColumnInfosGridView(GridView, TypeColumnInfos, FieldNamesUse, AuchTableInfosToView)
  End Function

  ''' <summary>
  ''' Create Grid Columns from ColumnDefinitions by .FieldName
  ''' </summary>
  Public Shared Function PopulateColumnsFromColumnInfosGridView(GridView As GridView, TypeColumnInfos As TypeColumnInfos,
                                                                Optional FieldNamesOnly As IEnumerable(Of String) = Nothing,
                                                                Optional ByVal AuchTableInfosToView As Boolean = True) As List(Of ColumnInfoGridColumn)

    ' The Finally block ends the update even when column creation throws, so the view is never
    ' left locked; the Catch only rethrows, keeping the stack.
    Try
      GridView.BeginUpdate()

      Dim Rt As List(Of ColumnInfoGridColumn)

      ' A banded view gets BandedGridColumn instances, and its bands are built first, because
      ' AssignColumnInfoToGridColumn looks each column's band up by name while it is being
      ' created.
      Dim BandedGridView As BandedGrid.BandedGridView = TryCast(GridView, BandedGrid.BandedGridView)
      If BandedGridView Is Nothing Then
        Rt = PopulateGridColumnsFromColumnInfos(Of GridColumn)(GridView, TypeColumnInfos, FieldNamesOnly)

      Else
        AssignGridBands(BandedGridView, TypeColumnInfos)
        Rt = PopulateGridColumnsFromColumnInfos(Of BandedGrid.BandedGridColumn)(GridView, TypeColumnInfos, FieldNamesOnly)
      End If

      If AuchTableInfosToView Then
        ' This call opens its own BeginUpdate/EndUpdate, which runs nested inside the outer update
        ' here.
        AssignTableInfosToView(GridView, TypeColumnInfos.TableInfo)
      End If

      Return Rt
    Catch ex As Exception
      Throw
    Finally
      GridView.EndUpdate()
    End Try
  End Function

  ''' <summary>
  ''' Existing bands are discarded and rebuilt from the GridBandInfoAttribute entries on the type,
  ''' inherited ones included. Each band is added at top level, with its header centred. A Width of
  ''' zero or less leaves the band at its default width.
  ''' </summary>
  Private Shared Sub AssignGridBands(BandedGridView As BandedGrid.BandedGridView, TypeColumnInfos As TypeColumnInfos)
    BandedGridView.Bands.Clear()

    For Each BandInfo As GridBandInfoAttribute In TypeColumnInfos.Type.GetCustomAttributes(Of GridBandInfoAttribute)(True)
      Dim Band As New BandedGrid.GridBand()
      Band.Name = BandInfo.Name
      Band.Caption = BandInfo.GetCaptionReal()
      Band.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
      Band.AppearanceHeader.Options.UseTextOptions = True
      Band.Fixed = BandInfo.Fixed
      If BandInfo.Width > 0 Then
        Band.Width = BandInfo.Width
      End If

      BandedGridView.Bands.Add(Band)
    Next
  End Sub

  ''' <summary>
  ''' Copies the table-level attribute onto the view: row auto-height, caption, column auto-width,
  ''' add/delete rights, read-only and editable. The add and delete flags go through
  ''' FktDx.Hole_DX_Bool to fit the view's option type.
  ''' </summary>
  Public Shared Sub AssignTableInfosToView(GridView As GridView, TableInfo As TableInfo)

    Dim TableInfoAttribute As TableInfoAttribute = TableInfo.TableInfo

    GridView.BeginUpdate()

    GridView.OptionsView.RowAutoHeight = TableInfoAttribute.RowAutoHeight
    GridView.ViewCaption = TableInfoAttribute.ViewCaption

    GridView.OptionsView.ColumnAutoWidth = TableInfoAttribute.ColumnAutoWidth

    GridView.OptionsBehavior.AllowAddRows = FktDx.Hole_DX_Bool(TableInfoAttribute.AllowAddRows)
    GridView.OptionsBehavior.AllowDeleteRows = FktDx.Hole_DX_Bool(TableInfoAttribute.AllowDeleleRows)
    GridView.OptionsBehavior.ReadOnly = TableInfoAttribute.ReadOnly
    GridView.OptionsBehavior.Editable = TableInfoAttribute.AllowEdit

    GridView.EndUpdate()
  End Sub

  Public Shared Function MustCreateColumn(ByVal FieldNamesOnly As IEnumerable(Of String), ByVal FieldName As String) As Boolean
    ' No filter, meaning Nothing or an empty list, means every field gets a column.
    If (FieldNamesOnly Is Nothing) OrElse (FieldNamesOnly.Count = 0) Then
      Return True
    End If

    ' Matching ignores case, so a filter of {"Price"} accepts the field "PRICE".
    Return FieldNamesOnly.Contains(FieldName, StringComparison.OrdinalIgnoreCase)
  End Function

#Region "Populate"
  ''' <summary>
  ''' Create Grid Columns from ColumnDefinitions by .FieldName
  ''' </summary>
  Public Shared Function AssignColumnInfosToGridView(Of T)(GridView As GridView, Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                                                   Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoGridColumn)

    Return AssignColumnInfosToGridView(GridView, GetType(T), ColumnNamesUse, ColumnNamesNotUse)

  End Function

  ''' <summary>
  ''' Create Grid Columns from ColumnDefinitions by .FieldName
  ''' </summary>
  Public Shared Function AssignColumnInfosToGridView(GridView As GridView, TypeOfRow As Type,
                                                     Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                                                     Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoGridColumn)
    ' Unlike the Populate path, nothing is cleared or created here; only columns the view already
    ' holds are configured.
    Dim TypeColumnInfos As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)

    Dim FieldNames As String() = TypeColumnInfos.ColumnInfoLst.GetAllFieldNames()
    Dim FieldNamesUse As String() = FktString.GetStringsToUseReal(FieldNames.ToArray(), ColumnNamesUse, ColumnNamesNotUse).ToArray
    Dim ColumnInfoGridColumnLst As New List(Of ColumnInfoGridColumn)

    GridView.BeginUpdate()
    Try
      ' Table options are applied before the columns, inside the same update.
      AssignTableInfosToView(GridView, TypeColumnInfos.TableInfo)

      For Each FieldName In FieldNamesUse

        ' Fields without a matching column are skipped and do not appear in the result. A matched
        ' column's FieldName is then reset to the metadata's BindingFieldName.
        Dim DColumn As GridColumn = GridView.Columns.ColumnByFieldName(FieldName)

        If DColumn IsNot Nothing Then
          Dim ColumnInfoGridColumn As New ColumnInfoGridColumn(TypeColumnInfos.ColumnInfoLst.GetItemByFieldName(FieldName), DColumn)
          AssignColumnInfoToGridColumn(GridView, TypeColumnInfos, ColumnInfoGridColumn, True)
          ColumnInfoGridColumnLst.Add(ColumnInfoGridColumn)
        End If
      Next
    Finally
      GridView.EndUpdate()
    End Try


    Return ColumnInfoGridColumnLst
  End Function

  ''' <summary>
  ''' Depth-first search through the bands and their children; the first band whose Name matches is
  ''' returned, or Nothing when no band matches.
  ''' </summary>
  Private Shared Function FindBandInclChildren(DxBands As BandedGrid.GridBandCollection, BandName As String) As BandedGrid.GridBand
    For Each Band As BandedGrid.GridBand In DxBands
      If Band.Name = BandName Then
        Return Band
      ElseIf Band.HasChildren Then
        Dim ChildBand = FindBandInclChildren(Band.Children, BandName)
        If ChildBand IsNot Nothing Then
          Return ChildBand
        End If
      End If
    Next
    Return Nothing
  End Function


  ''' <summary>
  ''' Like the tree-list version: the view's columns are cleared, then one column per ColumnInfo
  ''' is built (a CreatingColumn handler may hand in its own instance), and the sort columns are
  ''' applied. Returns the new columns.
  ''' </summary>
  Friend Shared Function PopulateGridColumnsFromColumnInfos(Of tColumn As {GridColumn, New})(GridView As GridView, TypeColumnInfos As TypeColumnInfos, FieldNamesOnly As IEnumerable(Of String)) As List(Of ColumnInfoGridColumn)
    ' The view starts with no columns, so the created columns reflect only the current metadata
    ' and filter.
    GridView.Columns.Clear()
    Dim CreatedColumns As New List(Of ColumnInfoGridColumn)
    For Each CItm In TypeColumnInfos.ColumnInfoLst
      If Not MustCreateColumn(FieldNamesOnly, CItm.FieldName) Then Continue For
      Try
        Dim col As New ColumnInfoGridColumn(CItm, GridView.Columns.ColumnByFieldName(CItm.FieldName))
        ' IsNew marks a column that was not found in the view; only such columns are created and
        ' put into the returned list.
        col.IsNew = col.GridColumn Is Nothing
        If col.IsNew Then
          ' A field whose GridColumnInfo.Create is False gets no column at all, even when the
          ' filter allows it.
          If Not CItm.GridColumnInfo.Create Then Continue For
          Dim e As New CreatingColumnEventArgs(TypeColumnInfos, CItm)
          RaiseEvent CreatingColumn(Nothing, e)
          col.GridColumn = If(e.NewGridColumnInstanz, New tColumn)
          ' Added before the info is assigned, so a banded column can be put into its band.
          GridView.Columns.Add(col.GridColumn)
          CreatedColumns.Add(col)
        End If
        ' Found and new columns alike get the full metadata, editor included, before ColumnCreated
        ' is raised.
        AssignColumnInfoToGridColumn(GridView, TypeColumnInfos, col, True)
        OnColumnCreated(col)
      Catch ex As Exception
        ' The field name is added to the exception message before rethrowing, so a failure points
        ' at the column that caused it.
        ex.AppendExMessage($"FieldName='{CItm.FieldName}'", ControlChars.CrLf)
        Throw
      End Try
    Next

    ' Sorting is rebuilt from GridViewSortColumns, taking order, mode and index from each column's
    ' sort info; sort fields with no column in the view are ignored.
    GridView.ClearSorting()
    For Each CItm In TypeColumnInfos.GridViewSortColumns
      Dim Col = GridView.Columns.ColumnByFieldName(CItm.FieldName)
      If Col Is Nothing Then Continue For
      Dim SortInfo = CItm.GridColumnInfo.GridColumnSortInfo
      Col.SortOrder = SortInfo.SortOrder
      Col.SortMode = SortInfo.SortMode
      Col.SortIndex = SortInfo.SortIndex
    Next
    Return CreatedColumns
  End Function

  ''' <summary>
  ''' Applies the ColumnInfo to the column: name, field, header, tooltip, visibility and position,
  ''' width, fixing, edit rights, alignment and (for a banded column) its band. With
  ''' AuchAssignToRepositoryItem the column's editor gets the ColumnInfo too; a column without an
  ''' editor gets one built from the ColumnInfo.
  ''' </summary>
  Public Shared Sub AssignColumnInfoToGridColumn(GridView As GridView, TypeColumnInfos As TypeColumnInfos, ColumnInfoGridColumn As ColumnInfoGridColumn, AuchAssignToRepositoryItem As Boolean)
    Dim Column As GridColumn = ColumnInfoGridColumn.GridColumn
    Dim ColInfo As ColumnInfo = ColumnInfoGridColumn.ColumnInfo
    Dim GCI = ColInfo.GridColumnInfo

    ' The column Name is the shared prefix plus the field name, e.g. "Col" and "Price" give
    ' "ColPrice".
    Column.Name = PraefixColumnName & ColInfo.FieldName
    Column.FieldName = ColInfo.BindingFieldName
    Column.Caption = ColInfo.CaptionHeader
    Column.ToolTip = ColInfo.Display.Description
    Column.Visible = GCI.Visible
    ' VisibleIndex is set only for a visible column, since giving a hidden column a position would
    ' show it again.
    If GCI.Visible Then Column.VisibleIndex = GCI.VisiblePositionReal
    ' The width comes from GridColumnInfoAttribute.GetWidthRealForType, which receives both the
    ' configured width and the column's data type.
    Column.Width = GridColumnInfoAttribute.GetWidthRealForType(GCI.Width, ColInfo.DataType)
    Column.OptionsColumn.FixedWidth = GCI.FixedWidth
    Column.Fixed = GCI.FixedStyle
    Column.OptionsColumn.AllowEdit = ColInfo.AllowEdit
    Column.OptionsColumn.ReadOnly = ColInfo.ReadOnly
    Column.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
    FktDx.SetHorzAlignmentToAppearance(ColInfo.Format.HorzAlignment, Column.AppearanceCell)

    If AuchAssignToRepositoryItem Then
      ' A column without an editor gets a new repository item built from the metadata. It is
      ' registered with the GridControl only when the view already has one, but it is assigned to
      ' the column either way. An existing editor is updated in place.
      If Column.ColumnEdit Is Nothing Then
        Dim Rpi As RepositoryItem = FktColumnInfoRepositoryItem.GetRepositoryItemFromColumnInfo(TypeColumnInfos, ColInfo, True)
        GridView.GridControl?.RepositoryItems.Add(Rpi)
        Column.ColumnEdit = Rpi
      Else
        FktColumnInfoRepositoryItem.AssignColumnInfoToRepositoryItem(ColInfo, Column.ColumnEdit)
      End If
    End If

    Dim BandColumn = TryCast(Column, BandedGrid.BandedGridColumn)
    Dim BandedView = TryCast(GridView, BandedGrid.BandedGridView)
    ' Band placement happens only when both the column and the view are banded and a band name is
    ' given. A name matching no band leaves the column where it is.
    If BandColumn IsNot Nothing AndAlso BandedView IsNot Nothing AndAlso GCI.ViewBandName <> "" Then
      Dim Band = FindBandInclChildren(BandedView.Bands, GCI.ViewBandName)
      If Band IsNot Nothing Then Band.Columns.Add(BandColumn)
    End If

    ' Listeners of the global event see each column after it has been fully configured.
    Global.DorraLor.GlobalEvents.OnAssignedColumnInfoToObject(Nothing, ColInfo, Column, Global.DorraLor.GlobalEvents.AssignedColumnInfoToObjectEventArgs.enTypObject.Column)
  End Sub

#End Region

  ''' <summary>
  ''' The standalone-editor counterpart: enabled state, read-only state and tooltip come from the
  ''' metadata. The editor is read-only when the metadata says so or when the bound property has no
  ''' setter.
  ''' </summary>
  Public Shared Sub AssignColumnInfoToBaseEdit(ColInfo As ColumnInfo, BaseEdit As BaseEdit, AuchAssignToRepositoryItem As Boolean)
    BaseEdit.Enabled = ColInfo.RepositoryInfo.AllowEdit
    BaseEdit.ReadOnly = ColInfo.RepositoryInfo.ReadOnly Or Not ColInfo.PropertyInfo.CanWrite
    BaseEdit.ToolTip = ColInfo.Display.Description
    If AuchAssignToRepositoryItem Then
      FktColumnInfoRepositoryItem.AssignColumnInfoToRepositoryItem(ColInfo, BaseEdit.Properties)
    End If

    Dim EditType As Type = BaseEdit.GetType()
    ' A CheckEdit shows its caption as its own text, so the caption is copied there and the
    ' control sizes itself in a layout control.
    If GetType(CheckEdit).IsAssignableFrom(EditType) Then
      Dim ChkEdit As CheckEdit = DirectCast(BaseEdit, CheckEdit)
      ChkEdit.Text = ColInfo.Caption
      ChkEdit.AutoSizeInLayoutControl = True
    End If

    Global.DorraLor.GlobalEvents.OnAssignedColumnInfoToObject(Nothing, ColInfo, BaseEdit, Global.DorraLor.GlobalEvents.AssignedColumnInfoToObjectEventArgs.enTypObject.BaseEdit)
  End Sub

End Class
End Namespace
