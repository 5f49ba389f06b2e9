' Turns the result of a raw SQL query run through an XPO session into an RsTable.
' ExecuteQueryWithMetadata returns a metadata result set with one row per column, which defines
' the columns. Its second result set fills the rows by position.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DorraLor.Ado
Imports DorraLor.En
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Xpo
Public Class FktDataTable
   ''' <summary>
   ''' Positions inside each metadata row: value 0 is the column name, 1 the database type, and 2
   ''' the .NET type name without namespace.
   ''' </summary>
   Public Enum ValueType As Integer
      ColumnName
      UnderlyingSQDataType
      NET_Type
   End Enum
   Public Shared Function CreateDataTableFromSql(Session As Session,
                                                 Sql As String,
                                                 Parameter As NameValueLst,
                                                 Optional Tablename As String = "") As RsTable
      If Parameter Is Nothing Then
         Parameter = New NameValueLst
      End If
      Return CreateDataTableFromSql(Session, Sql, Parameter.GetNames, Parameter.GetValues, Tablename)
   End Function
   Public Shared Function CreateDataTableFromSql(Session As Session,
                                                 Sql As String,
                                                 Optional ParameterNames As String() = Nothing,
                                                 Optional ParameterValues As Object() = Nothing,
                                                 Optional Tablename As String = "") As RsTable
      If ParameterNames Is Nothing Then ParameterNames = {}
      If ParameterValues Is Nothing Then ParameterValues = {}
      Dim ret As New RsTable
      If Tablename <> "" Then
         ret.TableName = Tablename
      End If
      Dim data As SelectedData = Session.ExecuteQueryWithMetadata(Sql, ParameterNames, ParameterValues)
      Dim sr As SelectStatementResult = data.ResultSet(0)
      For X As Integer = 0 To sr.Rows.Length - 1
         Dim r As SelectStatementResultRow = sr.Rows(X)
         Dim ColumnName As String = CStr(r.Values(ValueType.ColumnName))
         ' The name is prefixed with "System.", so a reported "Int32" resolves to System.Int32; a
         ' name that does not resolve that way gets a String column.
         Dim TypeName As String = "System." & CStr(r.Values(ValueType.NET_Type))
         Dim Typ As Type = Type.GetType(TypeName, False, True)
         If Typ Is Nothing Then
            Typ = GetType(String)
         End If
         Dim Column As New DataColumn(ColumnName, Typ)
         ' The database type is kept in the column's extended properties under the
         ' UnderlyingSQDataType key, next to the mapped .NET type.
         Column.ExtendedProperties.Add(ExtendedPropertyKeys.UnderlyingSQDataType.ToString, r.Values(ValueType.UnderlyingSQDataType))
         ret.Columns.Add(Column)
      Next
      ' BeginLoadData and EndLoadData bracket the whole fill so that notifications, index
      ' maintenance and constraints are suspended while rows are added.
      ret.BeginLoadData()
      Dim sr1 As SelectStatementResult = data.ResultSet(1)
      For i As Integer = 0 To sr1.Rows.Length - 1
         Dim r As SelectStatementResultRow = sr1.Rows(i)
         Dim row As DataRow = ret.NewRow()
         ' Values are written by index, so the j-th data value goes to the j-th column created
         ' above. Nothing becomes DBNull.Value, which DataRow uses for null.
         For j As Integer = 0 To r.Values.Count - 1
            Dim value As Object = r.Values(j)
            If value Is Nothing Then
               value = DBNull.Value
            End If
            row(j) = value
         Next
         ret.Rows.Add(row)
      Next
      ret.EndLoadData()
      Return ret
   End Function

End Class
End Namespace
