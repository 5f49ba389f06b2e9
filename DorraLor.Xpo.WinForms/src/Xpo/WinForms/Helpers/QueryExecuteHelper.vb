Imports DorraLor.WinForms
Imports System.Data

Namespace Xpo.WinForms.Helpers
    ''' <summary>
    ''' Ausführen einer Abfrage
    ''' </summary>
    Public Class QueryExecuteHelper
        ''' <summary>
        ''' Raised just before the query runs, so handlers can change the query through
        ''' QueryAnpassenArgs.
        ''' </summary>
        Public Event BeforeExecute As EventHandler(Of BeforeExecuteEventArgs)

        Public Class BeforeExecuteEventArgs
            Inherits EventArgs

            Public ReadOnly Property QueryAnpassenArgs As FktSqlQuery.QueryAnpassenArgs

            Public Sub New(QueryAnpassenArgs As FktSqlQuery.QueryAnpassenArgs)
                Me.QueryAnpassenArgs = QueryAnpassenArgs
            End Sub

        End Class

        ''' <summary>
        ''' xml für die Abfrage
        ''' </summary>
        ''' <returns></returns>
        Public Property SqlQueryXml As String

        ''' <summary>
        ''' Mit dieser Verbindung mache die Abfrage
        ''' </summary>
        ''' <returns></returns>
        Public Property ConnectionString As String

        ''' <summary>
        ''' Nur als Beispiel.
        ''' Man kann hier auch eine Business-Logik aufziehen und die Abfrage entsprechend anpassen bzw das Ergebnis  parsen
        ''' Das macht man jetzt so, das QueryAnpassen event zu behandeln
        ''' </summary>
        ''' <returns></returns>
        Public Function DoExecute(Of T As {DataTable, New})() As T
            Dim Result = FktSqlQuery.DoExecuteSqlDataSource(Me.ConnectionString,
                                                        "QueryResult",
                                                        SqlQueryXml,
                                                        False,
                                                        AddressOf QueryAnpassen)

            ' If the execution returns Nothing, Nothing is passed on to the conversion.
            Dim rt = Result?.ResultTable
            ' The result is converted into the typed table T, which needs a parameterless
            ' constructor.
            Return DorraLor.Dx.FktData.ConvertToDataTable(Of T)(rt)
        End Function

        ''' <summary>
        ''' Callback handed to DoExecuteSqlDataSource; it forwards the args to BeforeExecute
        ''' subscribers.
        ''' </summary>
        Private Sub QueryAnpassen(obj As FktSqlQuery.QueryAnpassenArgs)
            RaiseEvent BeforeExecute(Me, New BeforeExecuteEventArgs(obj))
        End Sub

    End Class
End Namespace
