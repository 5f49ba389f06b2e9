' Combo value list for the enum given as type argument, with each value converted to Byte by Init.
Imports DorraLor.En

Namespace Helpers
   Public Class ComboValueList_Byte(Of TypEnum)
      Inherits ComboValueList

      Public Sub New(Optional Umlaute_und_TueffStrich_ersetzen As Boolean = False)
         Dim TEnum = GetType(TypEnum)
         Dim Ziel_Type = GetType(Byte)
         Me.Init(TEnum, Ziel_Type, Umlaute_und_TueffStrich_ersetzen, True, True)
      End Sub

   End Class
End Namespace
