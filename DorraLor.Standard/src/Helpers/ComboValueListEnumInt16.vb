' Combo value lists built from an enum type, with the values converted to Int16. The generic
' variant only passes its type argument to the non-generic constructor, and Init fills the list.
Imports DorraLor.En

Namespace Helpers
   Public Class ComboValueListEnumInt16
      Inherits ComboValueList

      Public Sub New(tEnum As Type, Optional Umlaute_und_TueffStrich_ersetzen As Boolean = False)
         Dim ZielTyp = GetType(Int16)
         Me.Init(tEnum, ZielTyp, Umlaute_und_TueffStrich_ersetzen, False, True)
      End Sub

   End Class

   Public Class ComboValueListEnumInt16(Of TypEnum)
      Inherits ComboValueListEnumInt16

      Public Sub New(Optional Umlaute_und_TueffStrich_ersetzen As Boolean = False)
         MyBase.New(GetType(TypEnum), Umlaute_und_TueffStrich_ersetzen)
      End Sub

   End Class

End Namespace
