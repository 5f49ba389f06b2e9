' Type converter that lets a property grid expand any IList into one child row per element.
' GetProperties walks the list and builds a label from the element's index plus a caption taken
' from GetObjectCaption. It then wraps each element in a UniversalCollectionPropertyDescriptor.
' GetPropertiesSupported returning True is what makes the grid ask for those rows.
Imports System.ComponentModel

Namespace TypeConverter

    Public Class UniversalCollectionTypeConverter
        Inherits System.ComponentModel.TypeConverter

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

#Region "Methods"

        ''' <summary>
        ''' A property named "Caption", found through TypeDescriptor, takes priority over ToString.
        ''' A null item gives "&lt;null&gt;", and a Caption property whose value is null gives
        ''' Nothing.
        ''' </summary>
        Protected Function GetObjectCaption(obj As Object) As String
            If obj Is Nothing Then Return "<null>"
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(obj)
            Dim pd_caption = pdc("Caption")
            If pd_caption IsNot Nothing Then
                Return pd_caption.GetValue(obj)?.ToString
            End If
            Return obj.ToString
        End Function

        Public Overrides Function GetProperties(context As ITypeDescriptorContext, value As Object, attributes() As Attribute) As PropertyDescriptorCollection
            Dim Collection As IList = TryCast(value, IList)
            ' Non-list values and empty lists return Nothing, so the grid shows no children.
            If Collection Is Nothing OrElse Collection.Count <= 0 Then Return Nothing

            'Create Property Descriptor Array
            Dim pd(Collection.Count - 1) As PropertyDescriptor

            'Get Descriptive Properties
            For i As Integer = 0 To Collection.Count - 1
                Dim ParentObject = Collection(i)
                Dim caption As String = GetObjectCaption(ParentObject)
                ' Lists of more than nine items use two-digit indexes. With 12 items, index 3
                ' gives "03", and with caption "Foo" the label is "03 - Foo". An empty or Nothing
                ' caption leaves just the index.
                Dim s As String = String.Format(If(Collection.Count > 9, "{0:d2}", "{0}"), i)
                If caption IsNot Nothing AndAlso caption.Length > 0 Then s &= " - " & caption
                pd(i) = New UniversalCollectionPropertyDescriptor(ParentObject, s)
            Next

            'Return PropertyDescriptorCollection
            Return New PropertyDescriptorCollection(pd)
        End Function

        Public Overrides Function GetPropertiesSupported(context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

#End Region 'Methods

    End Class

End Namespace
