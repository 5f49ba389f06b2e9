' Lists every column of every table in the database at ConnectionString next to the table and
' column that XPO would map for the persistent classes found, so rows with empty Dx names show
' database fields that no selected class uses. The caller must set the three properties before the
' form loads, because the first-runtime load event reads them in DoSetData. InitView builds the
' grid columns from TableField and adds three buttons named DelCol, DelTable and Refresh, the same
' strings DoItemClick matches. Deleting runs DDL through a new XPO session and then removes the
' affected rows from the bound TableFieldLst.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.Metadata
Imports DevExpress.XtraGrid.Views.Grid


Namespace Forms
Public Class CheckNotUsedFieldsInDbForm

    ''' <summary>
    ''' DoSetData binds an instance of this type, and both delete methods cast the grid's DataSource
    ''' back to it to remove rows.
    ''' </summary>
    Private Class TableFieldLst
        Inherits List(Of TableField)

    End Class

    ''' <summary>
    ''' Used both to read the schema and to run the DROP statements.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property ConnectionString As String
    ''' <summary>
    ''' Only the Assembly of each type is used, and several types from one assembly lead to a single
    ''' scan.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property TypesWithAssemblies As IEnumerable(Of Type)
    ''' <summary>
    ''' A class is kept if its full name contains any of these parts, ignoring case, so an empty
    ''' sequence keeps no class and every database column appears without a Dx match.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property NamespaceParts As IEnumerable(Of String)

    ''' <summary>
    ''' Builds the grid columns from TableField's properties and adds the buttons that DoItemClick
    ''' handles.
    ''' </summary>
    Public Sub InitView()
        Dim lst As List(Of FktColumnInfoGridView.ColumnInfoGridColumn) = PopulateGridColumnsFromColumnInfos(Of TableField)(GvFieldsLst, Nothing, Nothing)

        With NavFieldsLst
            .Control = GvFieldsLst
            ._Add_BarButton("DelCol", "Spalte löschen", 0, DorraLor.Images.Bitmaps.delete_14, False, (DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), "löscht die Spalte in der Datenbank", En.EnablenWie.SelectRowN, Nothing, Nothing)
            ._Add_BarButton("DelTable", "Tabelle löschen", 0, DorraLor.Images.Bitmaps.delete_14, False, (DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), "löscht die Tabelle in der Datenbank", En.EnablenWie.SelectRowN, Nothing, Nothing)
            ._Add_BarButton("Refresh", "Refresh", 0, DorraLor.Images.Bitmaps.refresh_16, False, (DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), "Daten neu lesen aus der Datenbank", En.EnablenWie.None, Nothing, Nothing)
        End With
    End Sub


    Private Sub CheckNotUsedFieldsInDbForm_HandleCreatingFirstRuntime(sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime

        InitView()
    End Sub


    Private Sub CheckNotUsedFieldsInDbForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime

        GvFieldsLst.Init_Allow(False, False, NewItemRowPosition.None, True, True)

        DoSetData()

    End Sub


    Private Sub DoSetData()

        ' Collects each assembly once, so no assembly is scanned twice.
        Dim assembliesToScan As New List(Of Reflection.Assembly)

        For Each assemblyType In TypesWithAssemblies
            If Not assembliesToScan.Contains(assemblyType.Assembly) Then
                assembliesToScan.Add(assemblyType.Assembly)
            End If
        Next

        Dim types_verwendet As New List(Of Type)
        For Each asm In assembliesToScan
            Dim types = FktAssembly.GetAllSubTypesOf(Of XPBaseObject)(asm)

            For Each t In types
                ' Abstract and NonPersistent classes are left out of the XPO schema built below.
                If t.IsAbstract Then
                    Continue For
                End If
                If t.GetFirstCustomAttribute(Of NonPersistentAttribute)(False) IsNot Nothing Then
                    Continue For
                End If

                If Not types_verwendet.Contains(t) Then
                    Dim tfullName = t.FullName
                    ' For example, with the part "Model", a class App.Model.Customer is kept and
                    ' App.Ui.Settings is not.
                    For Each npart In NamespaceParts
                        If tfullName.Contains(npart, StringComparison.OrdinalIgnoreCase) Then
                            types_verwendet.Add(t)
                            Exit For
                        End If
                    Next

                End If
            Next
        Next

        Dim dbschema_tables As New List(Of DatabaseSchemaReader.DataSchema.DatabaseTable)
        ' If the session's connection is not a DbConnection, no tables are read and the grid stays
        ' empty.
        Using session As Session = Xpo.FktDataLayer.GetSession(ConnectionString, AutoCreateOption.SchemaOnly)
            Using conn As System.Data.Common.DbConnection = CType(session.Connection, System.Data.Common.DbConnection)
                If conn IsNot Nothing Then
                    Dim dbReader As New DatabaseSchemaReader.DatabaseReader(conn)

                    ' Reads the real database schema independently of XPO's mapping.
                    Dim schema = dbReader.ReadAll()
                    dbschema_tables.AddRange(schema.Tables)
                End If

            End Using
        End Using

        Dim tfl As New TableFieldLst

        ' Builds XPO's table definitions for the kept classes from their metadata alone, for
        ' comparison with the real schema.
        Dim dict As ReflectionDictionary = New ReflectionDictionary()
        Dim tables_dx = dict.GetDataStoreSchema(types_verwendet)

        For Each dbtable_schema In dbschema_tables
            ' Skips any table whose name starts with sys in any case, which covers system tables
            ' but also a user table such as System_Log.
            If dbtable_schema.Name.StartsWith("sys", StringComparison.OrdinalIgnoreCase) Then Continue For
            ' The table match uses VB string equality, so under the default binary comparison
            ' Customer and customer do not match and the table would show as unused.
            Dim dbtable_dx = tables_dx.FindFirst( _
                Function(t) t.Name = dbtable_schema.Name)


            For Each dbcol_schema In dbtable_schema.Columns
                Dim dbcol_dx As DBColumn = Nothing
                If dbtable_dx IsNot Nothing Then
                    dbcol_dx = dbtable_dx.Columns.FindFirst( _
                        Function(c) c.Name = dbcol_schema.Name)
                End If
                ' One row per database column; DxTableName and DxColumnName stay Nothing when no
                ' mapped table or column matched.
                tfl.Add(New TableField(dbtable_schema, dbcol_schema, dbtable_dx, dbcol_dx))
            Next
        Next


        GrdFieldsLst.DataSource = tfl
    End Sub

    ''' <summary>
    ''' Read-only row for the grid; each name is Nothing when its part is missing.
    ''' </summary>
    Private Class TableField
        Private SchemaTable As DatabaseSchemaReader.DataSchema.DatabaseTable
        Private SchemaColumn As DatabaseSchemaReader.DataSchema.DatabaseColumn
        Private DxTable As DBTable
        Private DxColumn As DBColumn

        Public Sub New(ByVal SchemaTable As DatabaseSchemaReader.DataSchema.DatabaseTable,
                    ByVal SchemaColumn As DatabaseSchemaReader.DataSchema.DatabaseColumn,
                    ByVal DxTable As DBTable,
                    ByVal DxColumn As DBColumn)
            Me.SchemaTable = SchemaTable
            Me.SchemaColumn = SchemaColumn
            Me.DxTable = DxTable
            Me.DxColumn = DxColumn

        End Sub

        <Display(Name:="SchemaTableName")>
        Public ReadOnly Property SchemaTableName As String
            Get
                Return SchemaTable?.Name
            End Get
        End Property
        <Display(Name:="SchemaColumnName")>
        Public ReadOnly Property SchemaColumnName As String
            Get
                Return SchemaColumn?.Name
            End Get
        End Property
        <Display(Name:="DxTableName")>
        Public ReadOnly Property DxTableName As String
            Get
                Return DxTable?.Name
            End Get
        End Property
        <Display(Name:="DxColumnName")>
        Public ReadOnly Property DxColumnName As String
            Get
                Return DxColumn?.Name
            End Get
        End Property

    End Class

    Private Sub NavFieldsLst_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles NavFieldsLst.ItemClick
        Me.TrySub1(AddressOf DoItemClick, e, True, Nothing)
    End Sub

    Private Sub DoItemClick(e As DevExpress.XtraBars.ItemClickEventArgs)

        Select Case e.Item.Name
            Case "DelCol"
                DoDeleteColumns()
            Case "DelTable"
                DoDeleteTables()
            Case "Refresh"
                DoSetData()
        End Select

    End Sub

    Private Sub DoDeleteColumns()
        Dim Rows = GvFieldsLst.GetSelectedRows(Of TableField)

        If Rows.Count = 0 Then Exit Sub

        ' Asks for confirmation with the number of selected rows; any answer other than Yes
        ' aborts.
        If mFktDirekt.MsgDxFrage(Me, $"Wirklich {Rows.Count} Spalten in der Datenbank löschen?") _
            <> DialogResult.Yes Then
            Exit Sub
        End If

        ' *2. datasource
        Dim lst As TableFieldLst = GvFieldsLst.DataSource

        Try

            ' Closes an open editor before rows are removed underneath it.
            GvFieldsLst.HideEditor()

            ' Paired with EndDataUpdate in Finally, so the grid resumes even if a statement fails.
            GvFieldsLst.BeginDataUpdate()
            ' *** Xpo-session connects to db
            Using session As Session = Xpo.FktDataLayer.GetSession(ConnectionString, AutoCreateOption.SchemaOnly)
                For Each t In Rows

                    ' Names are bracket-quoted with ] doubled, so a column a]b becomes [a]]b].
                    Dim cmd = $"ALTER TABLE [{t.SchemaTableName?.Replace("]", "]]")}] DROP COLUMN [{t.SchemaColumnName?.Replace("]", "]]")}]"
                    ' Each column is dropped in its own statement; if one fails, earlier drops
                    ' stay done, their rows are already removed, and the exception is rethrown.
                    Dim res = session.ExecuteNonQuery(cmd)
                    ' *3. datasource
                    lst.Remove(t)
                Next
            End Using
        Catch ex As Exception

            Throw
        Finally
            GvFieldsLst.EndDataUpdate()

        End Try


    End Sub

    Private Sub DoDeleteTables()
        Dim Rows = GvFieldsLst.GetSelectedRows(Of TableField)

        If Rows.Count = 0 Then Exit Sub

        ' Groups by table so each table is dropped once; for example, three selected rows from
        ' Orders and one from Log give two tables.
        Dim groupedTables = Rows.GroupBy(Function(x) x.SchemaTableName)

        If mFktDirekt.MsgDxFrage(Me, $"Wirklich {groupedTables.Count} Tabellen in der Datenbank löschen?") _
            <> DialogResult.Yes Then
            Exit Sub
        End If

        ' *2. datasource
        Dim lst As TableFieldLst = GvFieldsLst.DataSource
        Dim cnt_columns = 0


        Try

            GvFieldsLst.HideEditor()

            GvFieldsLst.BeginDataUpdate()
            ' *** Xpo-session connects to db
            Using session As Session = Xpo.FktDataLayer.GetSession(ConnectionString, AutoCreateOption.SchemaOnly)

                For Each g In groupedTables
                    Dim cmd = $"DROP TABLE [{g.Key?.Replace("]", "]]")}]"
                    Dim res = session.ExecuteNonQuery(cmd)
                    ' Removes every row of the dropped table, not only the selected ones, and
                    ' counts them; ToList takes a snapshot so the list is not changed while the
                    ' query enumerates it.
                    Dim columns As IEnumerable(Of TableField) = (From t In lst Where t.SchemaTableName = g.Key).ToList()
                    For Each t In columns
                        ' *3. datasource
                        lst.Remove(t)
                        cnt_columns += 1
                    Next
                Next

            End Using
            ' The summary appears only after every table was dropped without an exception.
            Me.MsgDX($"Gelöscht total:{vbCrLf.X2}Tabellen: {groupedTables.Count}, Spalten: {cnt_columns}", MessageBoxIcon.Asterisk, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        Catch ex As Exception

            Throw
        Finally
            GvFieldsLst.EndDataUpdate()

        End Try


    End Sub
End Class
End Namespace
