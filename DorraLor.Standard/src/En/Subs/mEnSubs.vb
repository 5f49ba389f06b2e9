Option Explicit On
Option Strict On


Namespace En.Subs
Public Module mEnSubs
  Public Function Hole_SortResultInvers(ByVal CompareResult As CompareResultEnum) As CompareResultEnum
    Select Case CompareResult
      Case CompareResultEnum.Kleiner
        Return CompareResultEnum.Groesser
      Case CompareResultEnum.Groesser
        Return CompareResultEnum.Kleiner
      ' Gleich and any value not listed above both come back as Gleich, so reversing never
      ' produces an unknown result.
      Case Else
        Return CompareResultEnum.Gleich
    End Select
  End Function
  Public Function Hole_TypEnumInLookUp(ByVal TypEnumInLookUp As TypEnumInLookUp, ByVal TypEnum As Type) As Type
    Select Case TypEnumInLookUp
      Case En.TypEnumInLookUp.Byte : Return GetType(Byte)
      Case En.TypEnumInLookUp.Int : Return GetType(Integer)
      ' The caller's TypEnum is returned unchanged, so it must already be the intended enum type.
      Case En.TypEnumInLookUp.Enum : Return TypEnum
      ' Unlisted codes give Nothing, which callers must check for.
      Case Else : Return Nothing
    End Select
  End Function
End Module
End Namespace
