' Keeps an ordered, serializable list of integer pairs, with an add that builds the pair from two
' values and a lookup by the first value.
Imports DorraLor.Extensions

Namespace Helpers
    ''' <summary>
    ''' ItemList mit int / int
    ''' </summary>
    <Serializable>
    <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.UniversalCollectionTypeConverter))>
    Public Class ListIntInt
        Inherits List(Of ValueIntInt)

        ''' <summary>
        ''' Returns the stored instance, so later changes by the caller show in the list; an
        ''' existing Int1 is not checked, so duplicates can occur.
        ''' </summary>
        Public Function Add(ByVal Int1 As Integer, ByVal Int2 As Integer) As ValueIntInt
            Dim Val As New ValueIntInt With {.Int1 = Int1, .Int2 = Int2}
            MyBase.Add(Val)
            Return Val
        End Function

        Public Function GetItemByInt1(ByVal Int1 As Integer) As ValueIntInt
            Return Me.FindFirst(Function(x) x.Int1 = Int1)
        End Function

        ''' <summary>
        ''' Reports only the size, e.g. three pairs give "Count=3".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return $"Count={Me.Count}"
        End Function
    End Class

End Namespace
