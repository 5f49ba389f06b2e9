Imports System.Runtime.CompilerServices

Namespace Extensions

''' <summary>
''' As a module extension, it can be called on any Boolean, such as Flag.ToDxBoolean(), once
''' Extensions is imported.
''' </summary>
Public Module ExtensionsBooleanDx
  ''' <summary>True/False as DevExpress DefaultBoolean (FktDx.Hole_DX_Bool).</summary>
  <Extension()>
  Public Function ToDxBoolean(ByVal Value As Boolean) As DevExpress.Utils.DefaultBoolean
    Return Dx.FktDx.Hole_DX_Bool(Value)
  End Function
End Module
End Namespace
