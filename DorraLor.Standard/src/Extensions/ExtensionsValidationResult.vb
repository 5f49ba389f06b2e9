Imports System.ComponentModel.DataAnnotations
Imports System.Linq

Namespace Extensions
''' <summary>
''' Helpers for DataAnnotations validation results.
''' </summary>
Public Module ExtensionsValidationResult

  ''' <summary>
  ''' Ein Text mit allen Fehlermeldungen zusammenbauen.
  ''' </summary>
  ''' <param name="value">Liste der Fehlermeldungen.</param>
  ''' <param name="FirstOnly">wenn true dann bau nur Text aus First auf.</param>
  ''' <param name="Separator">Trenn zwischen einzelnen ValidationResults.</param>
  ''' <returns>Text mit allen Fehlermeldungen zusammenbauen.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function GetAllErrorMessages(value As IEnumerable(Of ValidationResult), Optional FirstOnly As Boolean = False, Optional Separator As String = vbCrLf) As String

    Dim res = ""

    For Each it In value
      ' ThRef skips empty or Nothing messages, so they add no separators.
      res.ThRef(it.ErrorMessage, Separator)
      ' With FirstOnly, results without text are passed over until the first one with a message.
      If FirstOnly AndAlso it.ErrorMessage <> "" Then Exit For
    Next

    Return res

  End Function

  ''' <summary>
  ''' Value in der Liste selbst validieren.
  ''' </summary>
  ''' <param name="value"></param>
  <Runtime.CompilerServices.Extension>
  Public Sub ValidateList(value As IEnumerable(Of IValidatableObject))
    For Each it In value
      ' Each item gets its own context, with the item itself as the instance.
      Dim ct As New ValidationContext(it)
      Dim errs = it.Validate(ct).Where(Function(r) r IsNot Nothing).ToList()
      If errs.Count > 0 Then Throw New ValidationException(errs.GetAllErrorMessages())
    Next
  End Sub

End Module
End Namespace
