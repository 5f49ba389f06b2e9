Namespace Attr.Daten
''' <summary>
''' Derives from IsNextNumberColumn, so reflection lookups for that attribute type also find a sort
''' column.
''' </summary>
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class IsSortColumn
    Inherits IsNextNumberColumn

    Public Sub New(ByVal NextNumberMode As NextNumberModeEnum)
        MyBase.New(NextNumberMode)
    End Sub

    ''' <summary>
    ''' Both flags default to True unless the attribute usage sets them.
    ''' </summary>
    Property UseButtons As Boolean = True
    Property UseMouse As Boolean = True
End Class
End Namespace
