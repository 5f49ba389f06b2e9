' Builds and configures DevExpress TreeList columns from the column metadata registered for a row
' type. The public overloads look up the type's TypeColumnInfos in GlobalInfos and narrow the
' field names with include and exclude lists. They end in a generic worker that creates or reuses
' columns, applies each ColumnInfo through AssignColumnInfoToTreeListColumn, raises ColumnCreated
' and then applies the sort settings. AssignColumnInfosToTreeList takes another route: it
' configures only columns already present and creates none. View-wide options come from the table
' attribute in AssignTableInfosToView, and PraefixColumnName is shared state used to name every
' configured column.
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Dx
Partial Public Class FktColumnInfoTreeList

#Region "Events CreateColumn"
 ''' <summary>
 ''' Because the event is shared, one subscription receives columns from every tree list. It is
 ''' raised with a Nothing sender for each processed column, whether the column was new or already
 ''' present.
 ''' </summary>
 Public Shared Event ColumnCreated As EventHandler(Of ColumnCreatedEventArgs)
 ''' <summary>
 ''' Wraps the pair in new event args and raises ColumnCreated, then returns the same args object
 ''' after the handlers have run.
 ''' </summary>
 Private Shared Function OnColumnCreated(ColumnInfoTreeListColumn As ColumnInfoTreeListColumn) As ColumnCreatedEventArgs
  Dim e As New ColumnCreatedEventArgs(ColumnInfoTreeListColumn.ColumnInfo, ColumnInfoTreeListColumn.TreeListColumn)
  RaiseEvent ColumnCreated(Nothing, e)
  Return e
 End Function
#End Region

 ''' <summary>
 ''' Prefix placed before the field name to build each column's Name; for example "Col" and field
 ''' Price give ColPrice. Changing it affects every later assignment in the process.
 ''' </summary>
 Public Shared Property PraefixColumnName As String = "Col"

#Region "PopulateTreeListColumnsFromColumnInfos"
 Public Shared Function PopulateTreeListColumnsFromColumnInfos(Of T)(TreeList As DevExpress.XtraTreeList.TreeList, Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
            Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoTreeListColumn)

  Return PopulateTreeListColumnsFromColumnInfos(TreeList, GetType(T), ColumnNamesUse, ColumnNamesNotUse)
 End Function

 Public Shared Function PopulateTreeListColumnsFromColumnInfos(TreeList As DevExpress.XtraTreeList.TreeList, TypeOfRow As Type,
    Optional ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoTreeListColumn)
  ' The column metadata for the row type comes from the global registry, and table options are
  ' applied too because the last argument is True.
  Dim TypeColumnInfos As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)
  Return PopulateTreeListColumnsFromColumnInfos(TreeList, TypeColumnInfos, ColumnNamesUse, ColumnNamesNotUse, True)
 End Function

 Public Shared Function PopulateTreeListColumnsFromColumnInfos(TreeList As DevExpress.XtraTreeList.TreeList, TypeColumnInfos As TypeColumnInfos,
   Optional ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing, Optional AuchTableInfosToView As Boolean = True) As List(Of ColumnInfoTreeListColumn)

  Dim ColNames = TypeColumnInfos.ColumnInfoLst.GetAllFieldNames
  ' Reduces all field names of the type to those kept by the use and not-use lists; both lists
  ' default to Nothing.
  Dim NamesToUse = FktString _
     .GetStringsToUseReal(ColNames.ToArray, ColumnNamesUse, ColumnNamesNotUse) _
     .ToArray
  Return PopulateColumnsFromColumnInfosTreeList(TreeList, TypeColumnInfos, NamesToUse, AuchTableInfosToView)
 End Function

 Public Shared Function PopulateColumnsFromColumnInfosTreeList(TreeList As DevExpress.XtraTreeList.TreeList, TypeColumnInfos As TypeColumnInfos,
  Optional FieldNamesOnly As IEnumerable(Of String) = Nothing, Optional AuchTableInfosToView As Boolean = True) As List(Of ColumnInfoTreeListColumn)
  Try
   ' Updates are suspended around column creation and the table options so the tree list redraws
   ' once. EndUpdate in Finally keeps BeginUpdate and EndUpdate paired even when creation throws.
   TreeList.BeginUpdate()
   ' Calls the generic worker with plain TreeListColumn as the column type to instantiate.
   Dim Res = PopulateTreeListColumnsFromColumnInfos(Of DevExpress.XtraTreeList.Columns.TreeListColumn)(TreeList, TypeColumnInfos, FieldNamesOnly)
   If AuchTableInfosToView Then AssignTableInfosToView(TreeList, TypeColumnInfos.TableInfo)
   Return Res
  Catch ex As Exception
   Throw
  Finally
   TreeList.EndUpdate()
   TypeColumnInfos = Nothing
  End Try
 End Function

 Public Shared Sub AssignTableInfosToView(TreeList As DevExpress.XtraTreeList.TreeList, TableInfo As Global.DorraLor.Helpers.TableInfo)
  ' The TableInfo wrapper carries the attribute whose values set the view-wide options below.
  Dim TableInfoAttribute = TableInfo.TableInfo
  ' May run inside the update block of PopulateColumnsFromColumnInfosTreeList or
  ' AssignColumnInfosToTreeList. It opens its own block so it also batches its changes when called
  ' directly.
  TreeList.BeginUpdate()
  Try
   TreeList.OptionsBehavior.AutoNodeHeight = TableInfoAttribute.RowAutoHeight
   TreeList.Caption = TableInfoAttribute.ViewCaption

   TreeList.OptionsView.AutoWidth = TableInfoAttribute.ColumnAutoWidth
   TreeList.OptionsBehavior.ReadOnly = TableInfoAttribute.ReadOnly
   TreeList.OptionsBehavior.Editable = TableInfoAttribute.AllowEdit
  Finally
   TreeList.EndUpdate()
  End Try
 End Sub
#Region "Class ColumnInfoTreeListColumn"
 ''' <summary>
 ''' Pairs a ColumnInfo with the tree-list column it was applied to. The worker sets IsNew to True
 ''' only when the column had to be created.
 ''' </summary>
 Public Class ColumnInfoTreeListColumn
  Public Property ColumnInfo As ColumnInfo
  Public Property TreeListColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
  Public Property IsNew As Boolean = False

  Public Sub New(ColumnInfo As ColumnInfo, TreeListColumn As DevExpress.XtraTreeList.Columns.TreeListColumn)
   Me.ColumnInfo = ColumnInfo
   Me.TreeListColumn = TreeListColumn
  End Sub

  Public Overrides Function ToString() As String
   ' Yields an empty string when no ColumnInfo is set.
   Return $"{ColumnInfo?.ToString}"
  End Function
 End Class
#End Region

#Region "Class ColumnCreatedEventArgs"
 ''' <summary>
 ''' Payload of ColumnCreated; both values are fixed at construction through the read-only backing
 ''' fields.
 ''' </summary>
 Public Class ColumnCreatedEventArgs
  Inherits EventArgs

  Public ReadOnly Property TreeListColumn As DevExpress.XtraTreeList.Columns.TreeListColumn = Nothing

  Public ReadOnly Property ColumnInfo As ColumnInfo

  Public Sub New(ColumnInfo As ColumnInfo, TreeListColumn As DevExpress.XtraTreeList.Columns.TreeListColumn)
   Me._ColumnInfo = ColumnInfo
   Me._TreeListColumn = TreeListColumn
  End Sub
 End Class

#End Region

 ''' <summary>
 ''' Worker behind the populate overloads. It first removes every column from the tree list, then
 ''' matches or creates, configures and reports each ColumnInfo whose field passes MustCreateColumn.
 ''' Only columns created here are returned; a column found by field name is configured and reported
 ''' but not listed.
 ''' </summary>
 Friend Shared Function PopulateTreeListColumnsFromColumnInfos(Of tColumn As {DevExpress.XtraTreeList.Columns.TreeListColumn, New})(
    TreeList As DevExpress.XtraTreeList.TreeList, TypeColumnInfos As TypeColumnInfos, FieldNamesOnly As IEnumerable(Of String)) As List(Of ColumnInfoTreeListColumn)
  TreeList.Columns.Clear()
  Dim CreatedColumns As New List(Of ColumnInfoTreeListColumn)
  ' Erstellen der Spalten
  For Each CItm In TypeColumnInfos.ColumnInfoLst
   Try
    If FktColumnInfoGridView.MustCreateColumn(FieldNamesOnly, CItm.FieldName) Then
     Try
      ' Looks up an existing column by the metadata field name; a Nothing result marks the pair as
      ' new.
      Dim col As New ColumnInfoTreeListColumn(CItm, TreeList.Columns.ColumnByFieldName(CItm.FieldName))
      col.IsNew = col.TreeListColumn Is Nothing
      If col.IsNew Then
       ' A missing column whose GridColumnInfo forbids creation is skipped entirely, with no event
       ' and no entry in the result.
       If Not CItm.GridColumnInfo.Create Then Continue For
       ' The New constraint on tColumn is what allows the requested column type to be instantiated
       ' here.
       col.TreeListColumn = New tColumn
      End If
      ' The column is fully configured, including its repository item, before it is added to the
      ' collection.
      AssignColumnInfoToTreeListColumn(TreeList, TypeColumnInfos, col, True)
      If col.IsNew Then
       TreeList.Columns.Add(col.TreeListColumn)
       CreatedColumns.Add(col)
      End If
      OnColumnCreated(col)
     Catch ex As Exception
      ' The inner handler adds the ColumnInfo text and the outer one adds the field name, so a
      ' failure carries both. Throw rethrows with the original stack trace.
      ex.AppendExMessage($"ColInfo {CItm.ToString}", ControlChars.CrLf)
      Throw
     End Try
    End If
   Catch ex As Exception
    ex.AppendExMessage($"FieldName='{CItm.FieldName}'", ControlChars.CrLf)
    Throw
   End Try
  Next

  ' Sortierung definieren
  TreeList.ClearSorting()
  ' Sorting is always cleared and then rebuilt only from the type's sort columns. The control is
  ' forced to exist before any sort property is written.
  If TypeColumnInfos.GridViewSortColumns.Count > 0 Then
   TreeList.CreateControl()

   For Each CItm In TypeColumnInfos.GridViewSortColumns
    Dim SortInfo = CItm.GridColumnInfo.GridColumnSortInfo
    Dim Col = TreeList.Columns.ColumnByFieldName(CItm.FieldName)
    ' A sort column with no matching tree-list column, for example one filtered out by the name
    ' lists, is ignored.
    If Col Is Nothing Then Continue For
    Col.SortOrder = SortInfo.SortOrder
    Col.SortMode = SortInfo.SortMode
    Col.SortIndex = SortInfo.SortIndex
   Next

  End If
  Return CreatedColumns
 End Function
#End Region

 Public Shared Function AssignColumnInfosToTreeList(Of T)(TreeList As DevExpress.XtraTreeList.TreeList, Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
    Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoTreeListColumn)

  Return AssignColumnInfosToTreeList(TreeList, GetType(T), ColumnNamesUse, ColumnNamesNotUse)
 End Function

 ''' <summary>
 ''' Unlike the populate overloads, this creates and removes nothing. Only columns already in the
 ''' tree list whose field name survives the filters are configured, every match is returned, and
 ''' table options are always applied.
 ''' </summary>
 Public Shared Function AssignColumnInfosToTreeList(TreeList As DevExpress.XtraTreeList.TreeList, TypeOfRow As Type,
    Optional ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoTreeListColumn)
  Dim TypeColumnInfos As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)
  Dim ColNames = TypeColumnInfos.ColumnInfoLst.GetAllFieldNames
  Dim NamesToUse = FktString _
     .GetStringsToUseReal(ColNames.ToArray, ColumnNamesUse, ColumnNamesNotUse) _
     .ToArray

  Dim Lst = New List(Of ColumnInfoTreeListColumn)
  TreeList.BeginUpdate()
  Try
   AssignTableInfosToView(TreeList, TypeColumnInfos.TableInfo)
   For Each FieldName In NamesToUse
    Dim Col = TreeList.Columns.ColumnByFieldName(FieldName)
    If Col IsNot Nothing Then
     ' The ColumnInfo for the matched column is fetched by the same field name.
     Dim ColAndInfo As New ColumnInfoTreeListColumn(TypeColumnInfos.ColumnInfoLst.GetItemByFieldName(FieldName), Col)
     AssignColumnInfoToTreeListColumn(TreeList, TypeColumnInfos, ColAndInfo, True)
     Lst.Add(ColAndInfo)
    End If
   Next
  Finally
   TreeList.EndUpdate()
  End Try
  Return Lst
 End Function

 ''' <summary>
 ''' Like FktColumnInfoGridView.AssignColumnInfoToGridColumn, for a tree-list column.
 ''' </summary>
 Public Shared Sub AssignColumnInfoToTreeListColumn(TreeList As DevExpress.XtraTreeList.TreeList, TypeColumnInfos As TypeColumnInfos, ColumnInfoTreeListColumn As ColumnInfoTreeListColumn, AuchAssignToRepositoryItem As Boolean)
  Dim Column = ColumnInfoTreeListColumn.TreeListColumn
  Dim ColInfo = ColumnInfoTreeListColumn.ColumnInfo
  Dim GCI = ColInfo.GridColumnInfo

  ' Name is built from FieldName while the binding uses BindingFieldName, so the two can differ.
  Column.Name = PraefixColumnName & ColInfo.FieldName
  Column.FieldName = ColInfo.BindingFieldName
  Column.Caption = ColInfo.CaptionHeader
  Column.ToolTip = ColInfo.Display.Description
  Column.Visible = GCI.Visible
  ' VisibleIndex is written only for visible columns; a hidden column keeps whatever index it had.
  If GCI.Visible Then Column.VisibleIndex = GCI.VisiblePositionReal
  ' The configured width is passed with the data type to GetWidthRealForType, and its result is
  ' the width actually used.
  Column.Width = Attr.Daten.GridColumnInfoAttribute.GetWidthRealForType(GCI.Width, ColInfo.DataType)
  Column.OptionsColumn.FixedWidth = GCI.FixedWidth
  Column.Fixed = GCI.FixedStyle
  Column.OptionsColumn.AllowEdit = ColInfo.AllowEdit
  Column.OptionsColumn.ReadOnly = ColInfo.ReadOnly
  Column.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
  FktDx.SetHorzAlignmentToAppearance(ColInfo.Format.HorzAlignment, Column.AppearanceCell)

  If AuchAssignToRepositoryItem Then
   ' A column without an editor gets a new repository item built from the metadata, registered in
   ' the tree list's RepositoryItems and then assigned. An existing editor is updated in place
   ' instead.
   If Column.ColumnEdit Is Nothing Then
    Dim Rpi = FktColumnInfoRepositoryItem.GetRepositoryItemFromColumnInfo(TypeColumnInfos, ColInfo, True)
    TreeList.RepositoryItems.Add(Rpi)
    Column.ColumnEdit = Rpi
   Else
    FktColumnInfoRepositoryItem.AssignColumnInfoToRepositoryItem(ColInfo, Column.ColumnEdit)
   End If
  End If

  ' Raised last, so global handlers see the fully configured column.
  Global.DorraLor.GlobalEvents.OnAssignedColumnInfoToObject(Nothing, ColInfo, Column, Global.DorraLor.GlobalEvents.AssignedColumnInfoToObjectEventArgs.enTypObject.Column)
 End Sub

 ''' <summary>
 ''' Depth-first search over a band collection. Each band is checked before its children, the first
 ''' band with an exactly matching name wins, and Nothing is returned when none matches.
 ''' </summary>
 Private Shared Function FindBandInclChildren(DxBands As DevExpress.XtraGrid.Views.BandedGrid.GridBandCollection, BandName As String) As DevExpress.XtraGrid.Views.BandedGrid.GridBand
  For Each DxBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand In DxBands
   If DxBand.Name = BandName Then Return DxBand
   If DxBand.HasChildren Then
    Dim FoundBand = FindBandInclChildren(DxBand.Children, BandName)
    If FoundBand IsNot Nothing Then Return FoundBand
   End If
  Next
  Return Nothing
 End Function

End Class
End Namespace
