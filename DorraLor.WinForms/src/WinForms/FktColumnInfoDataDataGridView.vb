' Builds and configures WinForms DataGridView columns from the per-type column metadata held in
' GlobalInfos.TypeColumnInfos. The public overloads resolve that metadata for a row type and
' narrow its field names through FktString.GetStringsToUseReal.
' PopulateColumnsFromColumnInfosDataGridView then rebuilds the grid's columns, and
' AssignColumnInfosToDataGridView only reconfigures columns the grid already has. Both routes send
' each column through AssignColumnInfoToDataGridViewColumn and apply table-level settings through
' AssignTableInfosToView. The shared events and the shared PraefixColumnName apply to every grid
' in the process, not to a single instance.
Imports DorraLor.Extensions

Namespace WinForms
Public Class FktColumnInfoDataDataGridView
    ''' <summary>
    ''' Pairs one metadata entry with the grid column it drives, so callers receive both halves of
    ''' each configured column together.
    ''' </summary>
    Public Class ColumnInfoDataGridViewColumn
        Public Property ColumnInfo As Global.DorraLor.Helpers.ColumnInfo
        Public Property DataGridViewColumn As DataGridViewColumn

        ''' <summary>
        ''' True only when the populate pass had to create the column because no matching column was
        ''' in the grid; only such columns are added to the grid and returned.
        ''' </summary>
        Public Property IsNew As Boolean = False


        Public Sub New(ColumnInfo As Global.DorraLor.Helpers.ColumnInfo, DataGridViewColumn As DataGridViewColumn)
            Me.ColumnInfo = ColumnInfo
            Me.DataGridViewColumn = DataGridViewColumn
        End Sub
    End Class


    Public Class ColumnCreatedEventArgs
        Inherits EventArgs
        Public ReadOnly Property DataGridViewColumn As DataGridViewColumn = Nothing
        Public ReadOnly Property ColumnInfo As Global.DorraLor.Helpers.ColumnInfo

        Public Sub New(ColumnInfo As Global.DorraLor.Helpers.ColumnInfo, DataGridViewColumn As DataGridViewColumn)
            Me.ColumnInfo = ColumnInfo
            Me.DataGridViewColumn = DataGridViewColumn
        End Sub
    End Class
    ''' <summary>
    ''' Shared event raised with a Nothing sender for every column configured during a populate
    ''' pass, whether newly created or found in the grid; AssignColumnInfosToDataGridView does not
    ''' raise it.
    ''' </summary>
    Public Shared Event ColumnCreated As EventHandler(Of ColumnCreatedEventArgs)
    ''' <summary>
    ''' Returns the arguments object, although the populate loop ignores the return value.
    ''' </summary>
    Private Shared Function OnColumnCreated(ColumnInfoDataGridViewColumn As ColumnInfoDataGridViewColumn) As ColumnCreatedEventArgs
        Dim E As New ColumnCreatedEventArgs(ColumnInfoDataGridViewColumn.ColumnInfo, ColumnInfoDataGridViewColumn.DataGridViewColumn)
        RaiseEvent ColumnCreated(Nothing, E)
        Return E
    End Function

    ''' <summary>
    ''' Shared across all grids, so changing it alters the Name given to every column configured
    ''' afterwards.
    ''' </summary>
    Public Shared Property PraefixColumnName As String = "Col"

    Public Shared Function PopulateDataGridViewColumnsFromColumnInfos(Of T)(DataGridView As System.Windows.Forms.DataGridView,
                           Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                           Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoDataGridViewColumn)

        ' Forwards with GetType(T), so calling with a type argument and calling with the
        ' equivalent Type object give the same columns.
        Return PopulateDataGridViewColumnsFromColumnInfos(DataGridView, GetType(T), ColumnNamesUse, ColumnNamesNotUse)
    End Function

    Public Shared Function PopulateDataGridViewColumnsFromColumnInfos(DataGridView As System.Windows.Forms.DataGridView,
                           TypeOfRow As Type,
                           Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                           Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoDataGridViewColumn)

        ' Looks up the row type's metadata in the global cache; the grid plays no part in choosing
        ' the columns.
        Dim TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)
        Return PopulateDataGridViewColumnsFromColumnInfos(DataGridView, TypeColumnInfos, ColumnNamesUse, ColumnNamesNotUse)
    End Function

    Public Shared Function PopulateDataGridViewColumnsFromColumnInfos(DataGridView As System.Windows.Forms.DataGridView,
                           TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos,
                           Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                           Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing, Optional AuchTableInfosToView As Boolean = True) As List(Of ColumnInfoDataGridViewColumn)

        Dim AllFieldNames As String() = TypeColumnInfos.ColumnInfoLst.GetAllFieldNames

        ' The include and exclude lists are resolved against the type's full field-name list
        ' before any column is touched.
        Dim ColumnNamesUseReal = FktString.GetStringsToUseReal(AllFieldNames, ColumnNamesUse, ColumnNamesNotUse).ToArray

        ' If the filter leaves no names, the empty array reaches MustCreateColumn, which treats an
        ' empty list the same as no list.
        Return PopulateColumnsFromColumnInfosDataGridView(DataGridView, TypeColumnInfos, ColumnNamesUseReal, AuchTableInfosToView)

    End Function

    Public Shared Function PopulateColumnsFromColumnInfosDataGridView(DataGridView As System.Windows.Forms.DataGridView,
                                        TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos,
                                        Optional FieldNamesOnly As IEnumerable(Of String) = Nothing,
                                        Optional AuchTableInfosToView As Boolean = True) As List(Of ColumnInfoDataGridViewColumn)

        Try
            ' Suspending layout here wraps the whole rebuild; the nested Suspend/Resume pairs in
            ' the called methods nest inside it, and layout resumes only when this outer call
            ' resumes.
            DataGridView.SuspendLayout()
            Dim Ret = PopulateDataGridViewColumnsFromColumnInfos(Of DataGridViewColumn)(DataGridView, TypeColumnInfos, FieldNamesOnly)

            ' Table settings are applied after the columns are built, so AutoGenerateColumns and
            ' the edit flags are set last on this route.
            If AuchTableInfosToView Then
                AssignTableInfosToView(DataGridView, TypeColumnInfos.TableInfo)
            End If

            DataGridView.ResumeLayout()

            Return Ret
        Catch ex As Exception
            Throw
        Finally
            TypeColumnInfos = Nothing
        End Try

    End Function

    Public Shared Sub AssignTableInfosToView(DataGridView As System.Windows.Forms.DataGridView, TableInfo As Global.DorraLor.Helpers.TableInfo)
        Dim ta = TableInfo.TableInfo

        DataGridView.SuspendLayout()
        ' With auto-generation off, binding a data source later does not add columns beyond those
        ' configured here.
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = ta.AllowAddRows
        DataGridView.AllowUserToDeleteRows = ta.AllowDeleleRows
        DataGridView.ReadOnly = ta.[ReadOnly]
        ' EditMode is switched to EditProgrammatically when the table forbids editing and set back
        ' to the default mode when it allows editing, so a reused grid follows the current table.
        If Not ta.AllowEdit Then
            DataGridView.EditMode = DataGridViewEditMode.EditProgrammatically
        Else
            DataGridView.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        End If
        DataGridView.ResumeLayout()
    End Sub

    Private Shared Function MustCreateColumn(FieldNamesOnly As IEnumerable(Of String), FieldName As String) As Boolean

        ' Nothing or an empty list selects every field; otherwise the match ignores case, so a
        ' list holding "Name" selects a field named "NAME".
        If FieldNamesOnly Is Nothing OrElse FieldNamesOnly.Count = 0 Then
            Return True
        Else
            Return FieldNamesOnly.Contains(FieldName, StringComparison.OrdinalIgnoreCase)
        End If


    End Function

    Private Shared Function PopulateDataGridViewColumnsFromColumnInfos(Of tColumn As {DataGridViewColumn, New})(DataGridView As System.Windows.Forms.DataGridView,
                                                                              TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos,
                                                                              FieldNamesOnly As IEnumerable(Of String)) As List(Of ColumnInfoDataGridViewColumn)
        ' Because the collection is cleared first, the lookup below can only find a column added
        ' earlier in this same loop.
        DataGridView.Columns.Clear()
        Dim Ret As New List(Of ColumnInfoDataGridViewColumn)
        For Each ColumnInfo In TypeColumnInfos.ColumnInfoLst
            Try

                If MustCreateColumn(FieldNamesOnly, ColumnInfo.FieldName) Then
                    Try

                        Dim ColumnInfoDataGridViewColumn As ColumnInfoDataGridViewColumn = New ColumnInfoDataGridViewColumn(ColumnInfo, DataGridView.Columns.ColumnByFieldName(ColumnInfo.FieldName))
                        ' A missing column marks this entry as new; an existing match is reused
                        ' and reconfigured instead.
                        ColumnInfoDataGridViewColumn.IsNew = ColumnInfoDataGridViewColumn.DataGridViewColumn Is Nothing

                        If ColumnInfoDataGridViewColumn.IsNew Then
                            ' Metadata whose grid info has Create set to False is skipped entirely
                            ' when no column exists: no column, no event, no entry in the result.
                            If Not ColumnInfo.GridColumnInfo.Create Then
                                Continue For
                            End If
                            ColumnInfoDataGridViewColumn.DataGridViewColumn = FktDataGridView.GetDataGridViewColumnFromColumnInfo(TypeColumnInfos, ColumnInfo)
                        End If
                        ' Configuration runs for both new and reused columns, and it runs before
                        ' Add so the column enters the grid with its final name and settings.
                        AssignColumnInfoToDataGridViewColumn(TypeColumnInfos, ColumnInfoDataGridViewColumn)
                        ' Only newly created columns are added and returned; a reused column is
                        ' reconfigured and reported through ColumnCreated but is left out of the
                        ' result.
                        If ColumnInfoDataGridViewColumn.IsNew Then
                            DataGridView.Columns.Add(ColumnInfoDataGridViewColumn.DataGridViewColumn)
                            Ret.Add(ColumnInfoDataGridViewColumn)
                        End If

                        OnColumnCreated(ColumnInfoDataGridViewColumn)

                    Catch ex As Exception
                        ' The inner handler adds the ColumnInfo text and the outer one adds the
                        ' field name, so an error raised here carries both lines when it leaves
                        ' the loop.
                        ex.AppendExMessage($"ColInfo {ColumnInfo.ToString}", vbCrLf)
                        Throw
                    End Try

                End If

            Catch ex As Exception
                ex.AppendExMessage($"FieldName='{ColumnInfo.FieldName}'", vbCrLf)
                Throw
            End Try


        Next

        Return Ret

    End Function

    Public Shared Function AssignColumnInfosToDataGridView(Of T)(DataGridView As System.Windows.Forms.DataGridView,
                           Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                           Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoDataGridViewColumn)

        Return AssignColumnInfosToDataGridView(DataGridView, GetType(T), ColumnNamesUse, ColumnNamesNotUse)
    End Function

    Public Shared Function AssignColumnInfosToDataGridView(DataGridView As System.Windows.Forms.DataGridView,
                           TypeOfRow As Type,
                           Optional ColumnNamesUse As IEnumerable(Of String) = Nothing,
                           Optional ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of ColumnInfoDataGridViewColumn)

        Dim TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)


        Dim AllFieldNames As String() = TypeColumnInfos.ColumnInfoLst.GetAllFieldNames

        Dim ColumnNamesUseReal = FktString.GetStringsToUseReal(AllFieldNames, ColumnNamesUse, ColumnNamesNotUse).ToArray

        Dim Ret As New List(Of ColumnInfoDataGridViewColumn)

        DataGridView.SuspendLayout()
        ' Here table settings come before the columns, and the column collection is neither
        ' cleared nor extended.
        AssignTableInfosToView(DataGridView, TypeColumnInfos.TableInfo)
        ' Filtered names without a matching grid column are skipped, so the result holds only
        ' columns that already existed.
        For Each ColumnName In ColumnNamesUseReal
            Dim ColumnByFieldName As DataGridViewColumn = DataGridView.Columns.ColumnByFieldName(ColumnName)
            If ColumnByFieldName IsNot Nothing Then
                Dim ColumnInfoDataGridViewColumn As ColumnInfoDataGridViewColumn = New ColumnInfoDataGridViewColumn(TypeColumnInfos.ColumnInfoLst.GetItemByFieldName(ColumnName), ColumnByFieldName)
                AssignColumnInfoToDataGridViewColumn(TypeColumnInfos, ColumnInfoDataGridViewColumn)
                Ret.Add(ColumnInfoDataGridViewColumn)
            End If

        Next
        DataGridView.ResumeLayout()
        Return Ret
    End Function

    Public Shared Sub AssignColumnInfoToDataGridViewColumn(TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos, ColumnInfoDataGridViewColumn As ColumnInfoDataGridViewColumn)
        Dim Column As DataGridViewColumn = ColumnInfoDataGridViewColumn.DataGridViewColumn
        Dim ColumnInfo As Global.DorraLor.Helpers.ColumnInfo = ColumnInfoDataGridViewColumn.ColumnInfo
        Dim colGridColumnInfo = ColumnInfo.GridColumnInfo

        ' Headers are always centred, while cell alignment follows the field's format metadata.
        FktDataGridView.SetHorzAlignmentToColumnHeader(Column, DataGridViewContentAlignment.MiddleCenter)
        FktDataGridView.SetHorzAlignmentToColumn(Column, FktDataGridView.GetDataGridViewContentAlignment(ColumnInfo.Format.HorzAlignment))
        Column.HeaderText = ColumnInfo.Display.ShortName
        Column.DataPropertyName = ColumnInfo.BindingFieldName
        ' The column Name is the shared prefix plus the field name; with the default prefix, a
        ' field named Price becomes "ColPrice".
        Column.Name = PraefixColumnName & ColumnInfo.FieldName
        ' Any non-zero FixedStyle value freezes the column, whatever the specific value is.
        Column.Frozen = CInt(colGridColumnInfo.FixedStyle) <> 0
        Column.Width = colGridColumnInfo.Width
        ' In Fill mode WinForms sizes the column by its fill weight, so the Width set above holds
        ' only for columns marked FixedWidth.
        Column.AutoSizeMode = If(colGridColumnInfo.FixedWidth, DataGridViewAutoSizeColumnMode.None, DataGridViewAutoSizeColumnMode.Fill)
        Column.Visible = colGridColumnInfo.Visible
        FktDataGridView.SetFormatToColumn(Column, ColumnInfo.Format.DisplayFormat)
        Column.ToolTipText = ColumnInfo.Display.Description
        ' Metadata marked read-only yields a read-only column whatever AllowEdit says. A
        ' property without a setter always yields a read-only column.
        Column.ReadOnly = ColumnInfo.RepositoryInfo.ReadOnly Or Not ColumnInfo.PropertyInfo.CanWrite
        ' The global notification runs last, so its handlers see every property set above and can
        ' override them.
        Global.DorraLor.GlobalEvents.OnAssignedColumnInfoToObject(Nothing, ColumnInfo, Column, Global.DorraLor.GlobalEvents.AssignedColumnInfoToObjectEventArgs.enTypObject.DataGridViewColumn)


    End Sub

    ''' <summary>
    ''' Arguments for a pre-creation hook: DataGridViewColumn and Handled are writable, so a handler
    ''' can supply its own column and flag that it did so.
    ''' </summary>
    Public Class DataGridViewColumnCreatingEventArgs
        Inherits EventArgs
        Public ReadOnly Property TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos
        Public ReadOnly Property ColumnInfo As Global.DorraLor.Helpers.ColumnInfo
        Public Property DataGridViewColumn As DataGridViewColumn = Nothing
        Public Property Handled As Boolean = False

        Public Sub New(TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos, ColumnInfo As Global.DorraLor.Helpers.ColumnInfo)
            Me.ColumnInfo = ColumnInfo
            Me._TypeColumnInfos = TypeColumnInfos
        End Sub
    End Class

    Public Shared Event DataGridViewColumnCreating As EventHandler(Of DataGridViewColumnCreatingEventArgs)

    ''' <summary>
    ''' Returns the arguments object so the caller can read the column and the Handled flag that
    ''' handlers set.
    ''' </summary>
    Friend Shared Function OnDataGridViewColumnCreating(TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos, ColumnInfo As Global.DorraLor.Helpers.ColumnInfo) As DataGridViewColumnCreatingEventArgs
        Dim E As New DataGridViewColumnCreatingEventArgs(TypeColumnInfos, ColumnInfo)
        RaiseEvent DataGridViewColumnCreating(Nothing, E)
        Return E
    End Function


    Public Class DataGridViewColumnCreatedEventArgs
        Inherits EventArgs
        Public ReadOnly Property TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos
        Public ReadOnly Property ColumnInfo As Global.DorraLor.Helpers.ColumnInfo
        Public ReadOnly Property DataGridViewColumn As DataGridViewColumn = Nothing

        Public Sub New(TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos, ColumnInfo As Global.DorraLor.Helpers.ColumnInfo, DataGridViewColumn As DataGridViewColumn)
            Me._TypeColumnInfos = TypeColumnInfos
            Me.ColumnInfo = ColumnInfo
            Me.DataGridViewColumn = DataGridViewColumn
        End Sub
    End Class

    Public Shared Event DataGridViewColumnCreated As EventHandler(Of DataGridViewColumnCreatedEventArgs)

    ''' <summary>
    ''' Raised with a Nothing sender because the event is shared; the returned arguments carry no
    ''' writable members.
    ''' </summary>
    Friend Shared Function OnDataGridViewColumnCreated(TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos, ColumnInfo As Global.DorraLor.Helpers.ColumnInfo, DataGridViewColumn As DataGridViewColumn) As DataGridViewColumnCreatedEventArgs
        Dim E As New DataGridViewColumnCreatedEventArgs(TypeColumnInfos, ColumnInfo, DataGridViewColumn)
        RaiseEvent DataGridViewColumnCreated(Nothing, E)
        Return E
    End Function

End Class
End Namespace
