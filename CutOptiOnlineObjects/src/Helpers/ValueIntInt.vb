' Holds a mutable pair of integers, expandable in property grids; ToString joins them, so Int1 = 4
' and Int2 = 7 show as "4, 7".
Namespace Helpers
    ''' <summary>
    ''' Item mit int und int
    ''' </summary>
    <Serializable>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public Class ValueIntInt
        Public Property Int1 As Integer
        Public Property Int2 As Integer

        Public Overrides Function ToString() As String
            Return $"{Int1}, {Int2}"
        End Function

    End Class
End Namespace
