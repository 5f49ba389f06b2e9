Imports DevExpress.DataAccess.Native.Sql
Imports DevExpress.DataAccess.Sql

Namespace Xpo
''' <summary>
''' Queries kept as XML text: load, run on a connection string, edit.
''' The XML is one query element, e.g.
''' &lt;Query Type="CustomSqlQuery" Name="Q"&gt;&lt;Parameter Name="p" Type="System.Int32"&gt;5&lt;/Parameter&gt;&lt;Sql&gt;SELECT * FROM T WHERE Id = @p&lt;/Sql&gt;&lt;/Query&gt;
''' </summary>
Public Class FktSqlQuery

    ''' <summary>
    ''' Handed to the callback of DoExecuteSqlDataSource before the query runs; the query and the
    ''' data source may be changed there.
    ''' </summary>
    Public Class QueryAnpassenArgs
        Public ReadOnly Property SqlDataSource As SqlDataSource
        Public ReadOnly Property Query As SqlQuery
        Public Sub New(SqlDataSource As SqlDataSource, Query As SqlQuery)
            Me.SqlDataSource = SqlDataSource
            Me.Query = Query
        End Sub
    End Class

    Public Class ExecuteResult
        Public Property ResultTable As ResultTable
    End Class

    Public Shared Function LoadSqlQueryFromXml(QueryXml As String) As SqlQuery
        Dim Element = XElement.Parse(QueryXml)
        If CStr(Element.Attribute("Type")) <> "CustomSqlQuery" Then
            Throw New NotSupportedException($"Abfrage-Typ '{CStr(Element.Attribute("Type"))}' wird nicht unterstützt (nur CustomSqlQuery).")
        End If
        Dim Query As New CustomSqlQuery(CStr(Element.Attribute("Name")), CStr(Element.Element("Sql")))
        For Each Par In Element.Elements("Parameter")
            Dim ParType = If(Type.GetType(If(CStr(Par.Attribute("Type")), "System.String")), GetType(String))
            Query.Parameters.Add(New QueryParameter With {.Name = CStr(Par.Attribute("Name")), .Type = ParType,
                                 .Value = If(Par.IsEmpty, Nothing, Convert.ChangeType(Par.Value, ParType, Globalization.CultureInfo.InvariantCulture))})
        Next
        Return Query
    End Function

    ''' <summary>
    ''' Runs the query of QueryXml on the connection; its result table is named QueryName. With
    ''' NurSchema only the columns are read. QueryParameters set the query's parameters of the same
    ''' name.
    ''' </summary>
    Public Shared Function DoExecuteSqlDataSource(ConnectionString As String, QueryName As String, QueryXml As String, NurSchema As Boolean,
                                                  QueryAnpassen As Action(Of QueryAnpassenArgs),
                                                  Optional QueryParameters As IEnumerable(Of QueryParameter) = Nothing) As ExecuteResult
        Dim Query = LoadSqlQueryFromXml(QueryXml)
        Query.Name = QueryName
        For Each Par In If(QueryParameters, {})
            Dim Target = Query.Parameters.Find(Function(p) p.Name = Par.Name)
            If Target IsNot Nothing Then Target.Value = Par.Value
        Next
        Using DataSource As New SqlDataSource(QueryName, FktDxUi.GetConnectionParameter(ConnectionString))
            DataSource.Queries.Add(Query)
            QueryAnpassen?.Invoke(New QueryAnpassenArgs(DataSource, Query))
            If NurSchema Then DataSource.RebuildResultSchema() Else DataSource.Fill()
            Return New ExecuteResult With {.ResultTable = DataSource.Result(QueryName)}
        End Using
    End Function

    ''' <summary>
    ''' Shows the query's XML for editing (an empty query starts as a CustomSqlQuery named
    ''' QueryName). Returns the taken-over XML, or "" when the dialog is closed without it.
    ''' </summary>
    Public Shared Function DoEditQuery(Owner As IWin32Window, ConnectionString As String, QueryName As String, QueryXml As String) As String
        If QueryXml = "" Then
            QueryXml = New XElement("Query", New XAttribute("Type", "CustomSqlQuery"), New XAttribute("Name", QueryName), New XElement("Sql", "SELECT ")).ToString
        End If
        Using Form As New WinForms.Forms.fSqlSelectXml With {.DbQueryXml = QueryXml}
            Form.ShowDialog(Owner)
            Return If(Form.resUebernommen, Form.DbQueryXml, "")
        End Using
    End Function

End Class
End Namespace
