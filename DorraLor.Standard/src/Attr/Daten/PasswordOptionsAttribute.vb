' Validation attribute that passes the property value, together with its own rule settings, to
' PasswordValidator. IsValid keeps the resulting list of broken rules in the Errors field, and
' FormatErrorMessage later reads that list.
Imports DorraLor.Extensions

Namespace Attr.Daten

   <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
   Public Class PasswordOptionsAttribute
      Inherits System.ComponentModel.DataAnnotations.ValidationAttribute

      Public Property RequireDigit As Boolean = True
      Public Property RequiredLength As Integer = 6
      Public Property RequiredUniqueChars As Integer = 3
      Public Property RequireLowercase As Boolean = True
      Public Property RequireNonAlphanumeric As Boolean = True
      Public Property RequireUppercase As Boolean = True

      Private Errors As List(Of String)

      Public Overrides Function IsValid(value As Object) As Boolean

         Dim PV As New DorraLor.Helpers.PasswordValidator
         Errors = PV.Validate(value, Me)
         Return Errors.Count = 0

      End Function

      Public Overrides Function FormatErrorMessage(name As String) As String
         ' Relies on IsValid having run first, because Errors is only set there. Each stored
         ' message becomes one line of the returned text.
         Return Errors.GetTextToStrings(vbNewLine)
      End Function

   End Class

End Namespace
