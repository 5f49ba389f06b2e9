' Builds readable diagnostic text about DevExpress data objects: a result table's name and sizes,
' and an SqlDataSource with its connection and every query and parameter. The data source text
' calls the select-query or plain-query text for each query. Those in turn call the parameter-list
' and single-parameter text, so the pieces nest into one block. Each line is added to a growing
' String through the extension ThRef with vbCrLf as separator. A separate helper reads a query's
' owning data source through reflection.
Imports DevExpress.DataAccess.Native.Sql
Imports DevExpress.DataAccess.Sql
Imports DorraLor.Extensions
Namespace Dx
Public Class FktInfoTexts

  Public Shared Function GetInfoTextResultTableBase(RTB As ResultTableBase,
                                                    MitHeader As Boolean) As String
    Dim Result As String = String.Empty

    ' A missing table yields an empty string, not an exception.
    If RTB Is Nothing Then Return Result

    If MitHeader Then
      Result.ThRef("ResultTableBase", vbCrLf)
    End If
    ' For a table "Orders" with 3 columns and 10 rows the line reads "Name = 'Orders', Columns =
    ' 3, Rows = 10".
    Result.ThRef($"Name = '{RTB.TableName}', Columns = {RTB.Columns.Count}, Rows = {RTB.Count}", vbCrLf)
    Return Result
  End Function

  ' *******************************************************************
  Public Shared Function GetInfoTextSqlDataSource(SqlDataSource As SqlDataSource) As String
    ' *******************************************************************

    If SqlDataSource Is Nothing Then Return ""

    Dim Result As String = $"Name: '{SqlDataSource.Name}', ConnectionName: '{SqlDataSource.ConnectionName}'"
    ' The connection string is passed through DoMakeConnectionStringObscure instead of being
    ' inserted directly; the ?. operators hand it Nothing when Connection is missing.
    Dim ConnectionString As String = FktConnectionString.DoMakeConnectionStringObscure(SqlDataSource?.Connection?.ConnectionString)
    Result.ThRef($"ConnectionString '{ConnectionString}'", vbCrLf)

    If SqlDataSource.Queries.Count > 0 Then
      For i As Integer = 0 To SqlDataSource.Queries.Count - 1
        Dim Query As SqlQuery = SqlDataSource.Queries(i)
        Result.ThRef($"Query {i}", vbCrLf)
        ' Select queries get the longer text that adds FilterString; any other query type gets
        ' name and parameters only.
        Dim SelectQuery As SelectQuery = TryCast(Query, SelectQuery)
        If SelectQuery Is Nothing Then
          Result.ThRef(GetInfoTextSqlQuery(Query), vbCrLf)
        Else
          Result.ThRef(GetInfoTextSelectQuery(SelectQuery), vbCrLf)
        End If
      Next
    End If
    Return Result
  End Function

  ' *******************************************************************
  Public Shared Function GetInfoTextSelectQuery(SelectQuery As SelectQuery) As String
    ' *******************************************************************
    Dim Result As String = GetInfoTextSqlQuery(SelectQuery)

    Result.ThRef($"FilterString: '{SelectQuery.FilterString}'", vbCrLf)
    Return Result
  End Function

  ''' <summary>
  ''' SqlQuery is not checked, so Nothing here raises a NullReferenceException.
  ''' </summary>
  Public Shared Function GetInfoTextSqlQuery(SqlQuery As SqlQuery) As String
    Dim Result As String = $"Name: '{SqlQuery.Name}'"
    Result.ThRef($"{GetInfoTextQueryParameters(SqlQuery.Parameters)}", vbCrLf)
    Return Result
  End Function

  Public Shared Function GetInfoTextQueryParameters(QueryParameters As List(Of QueryParameter)) As String
    Dim Result As String = "Parameters:"
    ' Numbering starts at 1; an empty list leaves just "Parameters:".
    For i As Integer = 0 To QueryParameters.Count - 1
      Result.ThRef($"{i + 1} - {GetInfoTextQueryParameter(QueryParameters(i))}", vbCrLf)
    Next
    Return Result
  End Function

  Public Shared Function GetInfoTextQueryParameter(QueryParameter As QueryParameter) As String
    ' Shows the parameter type's short name (for example Int32), and passes "Nothing" to
    ' ToStringOb as the second argument next to the value.
    Return $"Name: '{QueryParameter.Name} ({QueryParameter.Type.Name}) = {DorraLor.Extensions.ExtensionsObject.ToStringOb(QueryParameter.Value, "Nothing")}"
  End Function


  Public Shared Function GetSqlQueryDataSource(SqlQuery As SqlQuery) As SqlDataSource

    With SqlQuery
      ' Reads the non-public instance property DataSource of SqlQuery. If that property is not
      ' found, GetProperty returns Nothing and the GetValue call throws.
      Dim info As Reflection.PropertyInfo = GetType(SqlQuery).GetProperty("DataSource", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
      Return info.GetValue(SqlQuery)

    End With


  End Function


End Class
End Namespace
