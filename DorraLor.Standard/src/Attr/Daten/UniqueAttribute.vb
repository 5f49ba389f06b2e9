' Validation attribute for a property whose value must not repeat. AddErrorVorhanden adds a German
' message naming the display name and the value to the inherited Errors list, and the class itself
' compares nothing.
Namespace Attr.Daten

   <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
   Public Class UniqueAttribute
      Inherits EventValidationAttribute

      Public Sub New()
      End Sub

      Public Sub AddErrorVorhanden(validationContext As System.ComponentModel.DataAnnotations.ValidationContext, Value As Object)
         Me.Errors.Add($"Der Wert {validationContext.DisplayName}='{Value}' ist bereits vorhanden.")
      End Sub

   End Class

End Namespace
