' Mirrors the GetValueEventArgs readers for an XtraReport itself. Each typed wrapper calls the
' generic GetValue, which reads the column through GetCurrentColumnValue, giving the value of the
' report's current data row, and swaps DBNull or Nothing for the supplied fallback.
' IsPreviewInDesigner just hands the report to Tools.ToolsReports.
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraReports.UI
Imports DorraLor.Extensions
Namespace Extensions
Public Module mExtensionsXtraReport
    <Extension()>
    Public Function GetInt(Report As XtraReport, ColumnName As String, Optional ValueDbNullOrNothing As Integer = 0) As Integer
        Return GetValue(Of Integer)(Report, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetDouble(Report As XtraReport, ColumnName As String, Optional ValueDbNullOrNothing As Integer = 0) As Double
        Return GetValue(Of Double)(Report, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetDate(Report As XtraReport, ColumnName As String, Optional ValueDbNullOrNothing As Date = Nothing) As Date
        Return GetValue(Of Date)(Report, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetBool(Report As XtraReport, ColumnName As String, Optional ValueDbNullOrNothing As Boolean = False) As Boolean
        Return GetValue(Of Boolean)(Report, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetString(Report As XtraReport, ColumnName As String, Optional ValueDbNullOrNothing As String = "") As String
        Return GetValue(Of String)(Report, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Function GetValue(Of T)(Report As XtraReport, ColumnName As String, Optional ValueDbNullOrNothing As T = Nothing) As T
        ' Same fallback rule as the event-args version: GetBool on a DBNull column returns False
        ' unless another default is given.
        Dim val = Report.GetCurrentColumnValue(ColumnName)
        If val.IsDbNullOrNothing() Then val = ValueDbNullOrNothing
        Return val
    End Function

    ''' <summary>
    ''' Extension wrapper so callers can write Report.IsPreviewInDesigner(); the decision itself
    ''' lies in Tools.ToolsReports.
    ''' </summary>
    <Extension>
    Public Function IsPreviewInDesigner(XrReport As XtraReport) As Boolean
        Return Tools.ToolsReports.IsPreviewInDesigner(XrReport)
    End Function


End Module
End Namespace
