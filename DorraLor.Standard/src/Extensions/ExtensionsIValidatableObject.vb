' Checks each public instance property that carries a ValidationAttribute against its attributes
' and adds any failures to the caller's ErrorResults list.
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection

Namespace Extensions
Public Module ExtensionsIValidatableObject

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub TryValidateProperties(ValidatableObject As IValidatableObject, ErrorResults As List(Of ValidationResult))

        'Siehe  https://stackoverflow.com/questions/11032950/how-do-i-validate-a-property-in-dataannotations-validator-with-a-custom-errormes?rq=1%3B
        'Liste aller Properties mit ValidationAttribute
        Dim ValidatePropertiesAttributes = GetPropertiesForAttribut(Of ValidationAttribute)(ValidatableObject.GetType, BindingFlags.Public Or BindingFlags.Instance)
        For Each itemAttribute In ValidatePropertiesAttributes
            'Wert der Property aber von Instanz des übergeordnenden Objektes
            Dim itemValue = itemAttribute.GetValue(ValidatableObject)
            'Prüfung
            Dim vc = New ValidationContext(ValidatableObject) With {.MemberName = itemAttribute.Name}
            ' MemberName tells TryValidateProperty which property's attributes to apply; without
            ' it the call throws. ErrorResults is only appended to, so results from all properties
            ' collect in the same list.
            Validator.TryValidateProperty(itemValue, vc, ErrorResults)
        Next

    End Sub


End Module
End Namespace
