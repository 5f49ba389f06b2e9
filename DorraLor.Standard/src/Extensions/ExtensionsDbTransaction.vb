Imports System.Data.Common

Namespace Extensions
''' <summary>
''' Erweiterungen für den Ado.Net-Datenzugriff
''' </summary>
Public Module ExtensionsDbTransaction

      ''' <summary>
      ''' Gibt einen Kurzinfo - Text der Transaktion zurück.
      ''' </summary>
      ''' <param name="Transaction">Transaktion</param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetTextInfos(ByVal Transaction As DbTransaction) As String
         ' A missing transaction gives the text "Nothing" instead of throwing. Otherwise only the
         ' isolation level is shown.
         If Transaction Is Nothing Then Return "Nothing"
         Return $"IsolationLevel={Transaction.IsolationLevel.ToString()}"
      End Function

End Module
End Namespace
