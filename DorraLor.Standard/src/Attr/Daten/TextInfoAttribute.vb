' Validation attribute that checks a text property against a length range and a set of allowed
' character classes, and reports the first failed rule as a German ErrorMessage. IsValid runs the
' checks in a fixed order and the helper functions scan the text character by character. IsOkOther
' also records the rejected character in CharNotValid so that the message can name it.
Imports DorraLor.Extensions

Namespace Attr.Daten
   ''' <remarks>
   ''' Dieses Attribut kann auf Modelklassen angewendet werden
   ''' </remarks>
   <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
   Public Class TextInfoAttribute
      Inherits System.ComponentModel.DataAnnotations.ValidationAttribute
      Public Property MinLength As Integer = 1
      Public Property MaxLength As Integer = 100
      Public Property AllowLetter As Boolean = True
      Public Property AllowDigit As Boolean = True
      'Sonderzeichen
      Public Property AllowOthers As Boolean = False
      ''' <summary>
      ''' Only consulted when AllowOthers is False. Letters and digits pass IsOkOther whether or not
      ''' they appear in this list.
      ''' </summary>
      Public Property Others As String = "!.=+/*-/_$=?&"

      ''' <summary>
      ''' IsOkOther sets this to the first rejected character and resets it to empty on success.
      ''' IsValid reads it while building the message.
      ''' </summary>
      Private CharNotValid As String = ""

      Public Overrides Function IsValid(value As Object) As Boolean

         'Derzeit aktive Fehlerhafte Meldung löschen, da neu gesucht werden soll
         Me.ErrorMessage = ""

         Dim Text As String = value
         Dim L As Integer = Text.Ok.Length
         ' Select Case True takes only the first case that matches, so at most one message is set.
         ' For example, with the defaults "ab#" passes the length, letter and digit checks and
         ' then fails in IsOkOther on '#', which is not in Others.
         Select Case True
            Case L < Me.MinLength : Me.ErrorMessage = $"muss mindestens > {Me.MinLength} Zeichen haben"
            Case L > Me.MaxLength : Me.ErrorMessage = $"kann höchtens > {Me.MaxLength} Zeichen haben"
            Case Not IsOkLetter(Text) : Me.ErrorMessage = "darf keine Buchstaben enthalten"
            Case Not IsOkDigit(Text) : Me.ErrorMessage = "darf keine Zahlen enthalten"
            Case Not IsOkOther(Text) : Me.ErrorMessage = $"'{CharNotValid}' ist nicht erlaubt (nur '{Others}')"
         End Select

         Return Me.ErrorMessage = ""
      End Function

      Private Function IsOkLetter(Text As String) As Boolean
         If Me.AllowLetter = False Then
            For Each C In Text
               If C.IsLetter Then
                  Return False
               End If
            Next
         End If
         Return True
      End Function

      Private Function IsOkDigit(Text As String) As Boolean
         If Me.AllowDigit = False Then
            For Each C In Text
               If C.IsDigit Then
                  Return False
               End If
            Next
         End If
         Return True
      End Function

      ''' <summary>
      ''' Each character must be a digit, a letter or a member of Others. The scan stops at the
      ''' first character that is none of these.
      ''' </summary>
      Private Function IsOkOther(Text As String) As Boolean
         If Me.AllowOthers = False Then
            For Each C In Text
               Select Case True
                  Case C.IsDigit
                  Case C.IsLetter
                  Case Others.Contains(C)
                  Case Else
                     Me.CharNotValid = C
                     Return False
               End Select
            Next
         End If
         Me.CharNotValid = ""
         Return True
      End Function

   End Class

End Namespace
