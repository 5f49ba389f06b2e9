' Combo value list for any enum, where a TypEnumInLookUp setting chooses the stored value type,
' with Byte as the default.
Imports DorraLor.En

Namespace Helpers

   Public Class ComboValueList_Enum(Of TypEnum)
      Inherits ComboValueList_Enum
      Public Sub New(Optional Umlaute_und_TueffStrich_ersetzen As Boolean = False, Optional ZielTyp As TypEnumInLookUp = TypEnumInLookUp.Byte)
         MyBase.New(GetType(TypEnum), Umlaute_und_TueffStrich_ersetzen, ZielTyp)
      End Sub
   End Class

   Public Class ComboValueList_Enum
      Inherits ComboValueList
      Public Sub New(TEnum As Type, Optional Umlaute_und_TueffStrich_ersetzen As Boolean = False, Optional ZielTyp As TypEnumInLookUp = TypEnumInLookUp.Byte)
         ' Resolves the setting to a concrete Type for this enum before Init converts the values
         ' to it.
         Dim Ziel_Type = En.Subs.mEnSubs.Hole_TypEnumInLookUp(ZielTyp, TEnum)
         Me.Init(TEnum, Ziel_Type, Umlaute_und_TueffStrich_ersetzen, False, True)
      End Sub

   End Class

End Namespace
