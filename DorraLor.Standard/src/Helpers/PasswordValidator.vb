' Checks a password against the rules in a PasswordOptionsAttribute and returns one German message
' for each broken rule, or an empty list when all rules pass. Every rule is tested independently,
' so several messages can come back together. Character classes use only the overridable ASCII
' range functions, so letters outside a-z and A-Z count as non-alphanumeric unless a subclass
' widens them.
Imports DorraLor.Attr.Daten
Imports DorraLor.Extensions

Namespace Helpers
   ''' <summary>
   ''' Test eines Kennwortes auf Qualität
   ''' </summary>
   Public Class PasswordValidator

      Public Overridable Function IsDigit(c As Char) As Boolean
         Return c >= "0"c AndAlso c <= "9"c
      End Function

      Public Overridable Function IsLetterOrDigit(c As Char) As Boolean
         Return Me.IsUpper(c) OrElse Me.IsLower(c) OrElse Me.IsDigit(c)
      End Function

      Public Overridable Function IsLower(c As Char) As Boolean
         Return c >= "a"c AndAlso c <= "z"c
      End Function

      Public Overridable Function IsUpper(c As Char) As Boolean
         Return c >= "A"c AndAlso c <= "Z"c
      End Function

      Public Overridable Function Validate(password As String, passwordOption As PasswordOptionsAttribute) As List(Of String)
         password.OkRef()
         Dim Errors = New List(Of String)()
         ' A null, empty or whitespace-only password fails the length rule even when
         ' RequiredLength is 0.
         If [String].IsNullOrWhiteSpace(password) OrElse password.Length < passwordOption.RequiredLength Then
            Errors.Add([String].Format("Kennwort muss mindestens {0} Zeichen enthalten.", passwordOption.RequiredLength))
         End If
         If passwordOption.RequireNonAlphanumeric Then
            ' All returns True for an empty string, so an empty password also fails this rule.
            If password.All(Function(x) IsLetterOrDigit(x)) Then
               Errors.Add("Kennwort muss mindesten ein alphanumerisches Zeichen haben (keine Ziffer oder Buchstabe).")
            End If
         End If
         If passwordOption.RequireDigit Then
            If Not password.Any(Function(x) IsDigit(x)) Then
               Errors.Add("Kennwort muss mindesten eine Ziffer haben ('0'-'9').")
            End If
         End If
         If passwordOption.RequireLowercase Then
            If Not password.Any(Function(x) IsLower(x)) Then
               Errors.Add("Kennwort muss mindesten einen kleinen Buchstaben haben ('a'-'z').")
            End If
         End If
         If passwordOption.RequireUppercase Then
            If Not password.Any(Function(x) IsUpper(x)) Then
               Errors.Add("Kennwort muss mindesten einen grossen Buchstaben haben ('A'-'Z').")
            End If
         End If
         ' A value of 0 or below turns this check off. Distinct compares characters
         ' case-sensitively, so "aaA1" has 3 distinct characters and just meets the default of 3.
         If passwordOption.RequiredUniqueChars >= 1 Then
            If password.Distinct().Count() < passwordOption.RequiredUniqueChars Then
               Errors.Add([String].Format("Kennwort muss mindestens {0} verschiedene Zeichen haben.", passwordOption.RequiredUniqueChars))
            End If
         End If
         Return Errors
      End Function

   End Class

End Namespace
