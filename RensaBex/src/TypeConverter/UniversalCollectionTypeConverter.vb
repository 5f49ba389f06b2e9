' Type converter that lets a property grid expand any IList into one entry per item, each labelled
' with its index and the item's caption.
Imports System.ComponentModel

Namespace TypeConverter
    Public Class UniversalCollectionTypeConverter
        Inherits System.ComponentModel.TypeConverter


        Protected Function GetObjectCaption(ByVal obj As Object) As String
            ' Looks up the caption in this order: Nothing gives <null>, then a property named
            ' Caption, then ToString. A Nothing Caption value becomes an empty string.
            If (obj Is Nothing) Then Return "<null>"

            Dim pd As PropertyDescriptor = System.ComponentModel.TypeDescriptor.GetProperties(obj)("Caption")
            If Not (pd Is Nothing) Then
                Return Convert.ToString(pd.GetValue(obj))
            End If

            Return obj.ToString
        End Function


        Public Overloads Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection
            Dim colList As IList = TryCast(value, IList)

            ' Non-lists and empty lists return Nothing, which leaves the grid nothing to expand.
            If (colList Is Nothing) OrElse (colList.Count <= 0) Then Return Nothing

            Dim lstPD(colList.Count - 1) As PropertyDescriptor
            Dim i As Integer

            For i = 0 To colList.Count - 1
                Dim itm As Object = colList.Item(i)
                Dim objCaption As String = Me.GetObjectCaption(itm)
                ' Uses two-digit indexes only when there are more than 9 items: 12 items give 00
                ' to 11, while 5 items give 0 to 4.
                Dim itemCap As String = String.Format(If(colList.Count > 9, "{0:d2}", "{0}"), i)

                ' An empty caption leaves the bare index as the label.
                If (Not objCaption Is Nothing AndAlso objCaption.Length > 0) Then
                    itemCap += " - " & objCaption
                End If

                lstPD(i) = New UniversalCollectionPropertyDescriptor(itm, itemCap)
            Next

            Return New PropertyDescriptorCollection(lstPD)
        End Function


        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function


        Public Sub New()
            MyBase.New()
        End Sub

    End Class
End Namespace
