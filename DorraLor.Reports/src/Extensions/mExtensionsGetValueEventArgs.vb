' Typed wrappers for reading a column inside a DevExpress GetValueEventArgs handler. Every wrapper
' forwards to the generic GetValue, which asks the event args for the column and uses the caller's
' default when the value is DBNull or Nothing. The defaults are 0, Nothing, False or the empty
' string, depending on the wrapper.
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraReports.UI
Imports DorraLor.Extensions
Namespace Extensions
Public Module mExtensionsGetValueEventArgs
    <Extension()>
    Public Function GetInt(e As GetValueEventArgs, ColumnName As String, Optional ValueDbNullOrNothing As Integer = 0) As Integer
        Return GetValue(Of Integer)(e, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetDouble(e As GetValueEventArgs, ColumnName As String, Optional ValueDbNullOrNothing As Integer = 0) As Double
        Return GetValue(Of Double)(e, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetDate(e As GetValueEventArgs, ColumnName As String, Optional ValueDbNullOrNothing As Date = Nothing) As Date
        Return GetValue(Of Date)(e, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetBool(e As GetValueEventArgs, ColumnName As String, Optional ValueDbNullOrNothing As Boolean = False) As Boolean
        Return GetValue(Of Boolean)(e, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Public Function GetString(e As GetValueEventArgs, ColumnName As String, Optional ValueDbNullOrNothing As String = "") As String
        Return GetValue(Of String)(e, ColumnName, ValueDbNullOrNothing)
    End Function

    <Extension()>
    Function GetValue(Of T)(e As GetValueEventArgs, ColumnName As String, Optional ValueDbNullOrNothing As T = Nothing) As T
        Dim val = e.GetColumnValue(ColumnName)
        ' IsDbNullOrNothing comes from DorraLor.Extensions; a missing value is replaced by the
        ' fallback, so GetString on a DBNull column returns "" unless another default is passed.
        If val.IsDbNullOrNothing() Then val = ValueDbNullOrNothing
        Return val
    End Function

End Module
End Namespace
