' Supplies the text choices for a sort-field list: the names of the public instance properties of
' LabelReportDataItem that carry CanSortAttribute.
Imports CutOptiOnlineObjects.Reports.LabelReport
Imports DorraLor.Attributes
Imports DorraLor.Extensions
Imports DorraLor.TypeConverter

Namespace TypeConverter
    Friend Class EtikettenSortFieldsConverter
        Inherits ConverterFuerTextAuswahlListe

        Public Overrides Function HoleTexte(context As ComponentModel.ITypeDescriptorContext) As IEnumerable(Of String)
            Dim Type As Type = GetType(LabelReportDataItem)
            Dim PropertyInfos = Type.GetPropertiesForAttribut(Of CanSortAttribute)(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
            Dim List As New List(Of String)
            For Each PropertyInfo As Reflection.PropertyInfo In PropertyInfos
                List.Add(PropertyInfo.Name)
            Next
            ' Sorted with the default string comparer, which is culture-sensitive, so the order
            ' does not follow declaration order.
            List.Sort()
            Return List.ToArray

        End Function
    End Class
End Namespace
