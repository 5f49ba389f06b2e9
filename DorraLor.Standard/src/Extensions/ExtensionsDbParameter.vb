' Builds a short info text for a DbParameter: a Nothing parameter gives "Nothing", otherwise
' FktObject.GetTextInfosForProperties lists its public instance properties, with vbCrLf passed as
' separator.
Imports System.Data.Common

Namespace Extensions

Public Module ExtensionsDbParameter

      ''' <summary>
      ''' Gibt einen Kurzinfo - Text des DbParameters zurück.
      ''' </summary>
      ''' <param name="Parameter">DbParameter</param>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetTextInfos(ByVal Parameter As DbParameter) As String
         If Parameter Is Nothing Then Return "Nothing"

         Return FktObject.GetTextInfosForProperties(Parameter, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public, vbCrLf, True)
      End Function

End Module
End Namespace
