' Plain generic list whose ToString shows the element count, for example "Count=3".
Imports System.ComponentModel
Imports RensaBex.TypeConverter

Namespace Base
    <Serializable()> <TypeConverter(GetType(UniversalCollectionTypeConverter))>
    Public Class ListBase(Of T)
        Inherits List(Of T)

        Public Overrides Function ToString() As String
            Return $"Count={Me.Count}"
        End Function
    End Class
End Namespace
