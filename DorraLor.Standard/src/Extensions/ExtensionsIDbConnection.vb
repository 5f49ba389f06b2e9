Imports System.Data.Common

Namespace Extensions
''' <summary>
''' Erweiterungen für den Ado.Net-Datenzugriff
''' </summary>
Public Module ExtensionsIDbConnection

      ''' <summary>
      ''' Gibt einen Textstring zurück, welcher die Verbindung in einem Text anzeigt.
      ''' </summary>
      ''' <param name="IDbConnection">IDbConnection-Objekt</param>
      ''' <param name="TextNothing">Text, wenn IDbConnection nothing ist.</param>
      <Runtime.CompilerServices.Extension()> _
      Public Function Hole_Text_ConnAnzeige(ByVal IDbConnection As IDbConnection, Optional ByVal TextNothing As String = "keine Verbindung") As String
         If IDbConnection Is Nothing Then Return TextNothing
         Dim text = ""
         ' DataSource exists on DbConnection but not on the IDbConnection interface, so it is
         ' added only when the cast succeeds. Database is available in both cases.
         Dim dbc = TryCast(IDbConnection, DbConnection)
         If dbc IsNot Nothing Then ThRef(text, dbc.DataSource, ", ")
         ThRef(text, IDbConnection.Database, ", ")
         Return text
      End Function

End Module
End Namespace
