' Import and Export mark classes or properties with a description and a column index that defaults
' to -1; Import also has CanImport, True unless the Boolean constructor passes False.
Namespace Attributes
<Serializable()>
<AttributeUsage(AttributeTargets.Class Or AttributeTargets.Property)> Public Class Import
    Inherits Attribute
    Public Sub New()
    End Sub
    ''' <summary> Import(False): the property is not imported. </summary>
    Public Sub New(CanImport As Boolean)
        Me.CanImport = CanImport
    End Sub
    Property CanImport As Boolean = True
    Property Description As String = ""
    Property ColumnIndex As Integer = -1
End Class

<Serializable()>
<AttributeUsage(AttributeTargets.Class Or AttributeTargets.Property)> Public Class Export
    Inherits Attribute
    Property Description As String = ""
    Property ColumnIndex As Integer = -1
End Class
End Namespace
