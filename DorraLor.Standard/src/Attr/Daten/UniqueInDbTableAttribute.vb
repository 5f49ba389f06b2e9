Namespace Attr.Daten

   ''' <summary>
   ''' Hinweis: Property ist ein Fremdschlüssel der auf eine Tabelle verweist, und der in dieser Tabelle einmalig ist.
   ''' </summary>
   <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
   Public Class UniqueInDbTableAttribute
      Inherits System.ComponentModel.DataAnnotations.ValidationAttribute

   End Class

End Namespace
