' Extends DataTable so that rows are created as RsDataRow or a subclass of it. It can build
' columns from a type's writable properties and can run each new row's InitNewRow. The generic
' form fixes the row type to T and adds typed NewRow and GetRow.
Namespace Ado
<Serializable()>
Public Class RsTable
    Inherits DataTable

    Public Property CanCallRowsInitNewRow As Boolean

    Sub New()
        CanCallRowsInitNewRow = False
        RowType = GetType(DataRow)
        TableName = Me.GetType.Name
    End Sub

    Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        CanCallRowsInitNewRow = False
        RowType = GetType(DataRow)
    End Sub


    Public Overridable Property RowType As Type
    Protected Overrides Function GetRowType() As Type
        Return RowType
    End Function
    Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
        Return New RsDataRow(builder)
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("Name={0} - Count={1}", TableName, Rows.Count)
    End Function


    Sub CreateColumnsFromType(ByVal Type As Type)
        ' Only writable properties become columns, named by FieldName; a name already in Columns
        ' makes Columns.Add throw.
        Dim TypeColumnInfos As DorraLor.Helpers.TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(Type)
        For Each ColumnInfo As DorraLor.Helpers.ColumnInfo In TypeColumnInfos.ColumnInfoLst
            If (ColumnInfo.PropertyInfo.CanWrite = True) Then
                Dim Column As DataColumn = New DataColumn(ColumnInfo.FieldName, ColumnInfo.DataType)
                Columns.Add(Column)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Runs InitNewRow only when CanCallRowsInitNewRow is True, which both constructors set to
    ''' False. The cast holds because NewRowFromBuilder always yields an RsDataRow.
    ''' </summary>
    Private Sub RsTable_TableNewRow(sender As Object, e As System.Data.DataTableNewRowEventArgs) Handles Me.TableNewRow
        If (CanCallRowsInitNewRow = True) Then
            CType(e.Row, RsDataRow).InitNewRow()
        End If
    End Sub

End Class

<Serializable()>
Public Class RsTable(Of T As {RsDataRow})
    Inherits RsTable

    Sub New()
        TableName = Me.GetType.Name
    End Sub

    Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Protected Overrides Function GetRowType() As Type
        Return GetType(T)
    End Function

    Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
        ' T must have a public constructor taking a DataRowBuilder, or CreateInstance throws when
        ' a row is created.
        Dim Obj = Activator.CreateInstance(GetType(T), builder)
        Return CType(Obj, DataRow)
    End Function

    ''' <summary>
    ''' Hides the base NewRow to return T; the row is not yet added to Rows.
    ''' </summary>
    Public Shadows Function NewRow() As T
        Return CType(MyBase.NewRow(), T)
    End Function
    ''' <summary>
    ''' Indexes Rows directly, so an out-of-range index throws rather than returning Nothing.
    ''' </summary>
    Public Function GetRow(Index As Integer) As T
        Return CType(Rows(Index), T)
    End Function

    Public Sub CreateColumns()
        CreateColumnsFromType(GetType(T))
    End Sub

End Class
End Namespace
