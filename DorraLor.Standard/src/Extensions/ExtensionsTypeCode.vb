' Groups TypeCode values into integer, floating-point and string families, which the Type checks
' build on.
Namespace Extensions
Public Module ExtensionsTypeCode

  ''' <summary>
  ''' Covers the eight signed and unsigned integer codes; Char and Boolean are excluded.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsNumeric_Int(TC As TypeCode) As Boolean
    Select Case TC
      Case TypeCode.Byte, TypeCode.SByte, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64 : Return True
    End Select
    Return False

  End Function

  ''' <summary>
  ''' Decimal is counted with Double and Single as non-integer numeric.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsNumeric_Float(TC As TypeCode) As Boolean
    Select Case TC
      Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single : Return True
    End Select
    Return False
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsNumeric(TC As TypeCode) As Boolean
    If IsNumeric_Float(TC) Then Return True
    If IsNumeric_Int(TC) Then Return True
    Return False
  End Function

  ''' <summary>
  ''' Char is treated as text alongside String.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsString(TC As TypeCode) As Boolean
    Select Case TC
      Case TypeCode.String, TypeCode.Char : Return True
    End Select
    Return False
  End Function

End Module
End Namespace
