Imports DevExpress.Xpo
Imports DevExpress.XtraReports.UI

Namespace Helpers
Public Class GetValueFromXPObjectSourceHelper


  ''' <summary>
  ''' T cannot be inferred from the arguments, so this calls the Object overload rather than itself;
  ''' the result is converted to T on return.
  ''' </summary>
  Public Shared Function GetPropertyValue(Of T)(XrReport As XtraReport, PropertyName As String) As T
    Return GetPropertyValue(XrReport, PropertyName)
  End Function

  ''' <summary>
  ''' Findet aus dem XPObjectSource den Inhalt des Feldes 'PropertyName' anhand der Row (Row in XpObjectSource)
  ''' </summary>
  ''' <returns>Lieferst den Wert unter T zurück</returns>
  Public Shared Function GetPropertyValue(Of T)(XrReport As XtraReport, Row As XPObjectSourceRecord, PropertyName As String) As T
    ' Same as above: resolves to the Object overload, and the returned value is converted to T.
    Return GetPropertyValue(XrReport, Row, PropertyName)
  End Function

  ''' <summary>
  ''' Findet aus dem XPObjectSource in der aktuelle Reportzeile den Inhalt des Feldes 'PropertyName' ohne Zusatz in Return
  ''' </summary>
  ''' <returns>Liefert als object, Typumwandlung macht die aufrufende Methode</returns>
  Public Shared Function GetPropertyValue(XrReport As XtraReport, PropertyName As String) As Object
    ' Reads from the row the report is processing at the time of the call.
    Return GetPropertyValue(XrReport, XrReport.GetCurrentRow, PropertyName)
  End Function

  ''' <summary>
  ''' Findet aus dem XPObjectSource den Inhalt des Feldes 'PropertyName' anhand der Row (Row in XpObjectSource)
  ''' </summary>
  ''' <returns>Liefert als object, Typumwandlung macht die aufrufende Methode</returns>
  Public Shared Function GetPropertyValue(XrReport As XtraReport, Row As XPObjectSourceRecord, PropertyName As String) As Object
    ' The report's DataSource must be an XPObjectSource; any other type makes the cast throw.
    Dim DataSource As XPObjectSource = CType(XrReport.DataSource, XPObjectSource)
    Dim Property_ As XPObjectSourceProperty = Nothing

    ' The value is taken from Row at the position of the property in DataSource.Properties, so Row
    ' must hold its values in the same order. The first property with a matching name wins.
    For Index = 0 To DataSource.Properties.Count - 1
      Dim Prop_ As XPObjectSourceProperty = DataSource.Properties(Index)
      If Prop_.Name = PropertyName Then
        Return Row(Index)
      End If
    Next

    ' An unknown name throws instead of returning Nothing.
    Throw New Exception("PropertyName '" & PropertyName & "' nicht gefunden.")

  End Function

  Public Shared Function GetBool(XrReport As XtraReport, Row As XPObjectSourceRecord, PropertyName As String) As Boolean
    Return GetPropertyValue(Of Boolean)(XrReport, Row, PropertyName)
  End Function

  Public Shared Function GetInt(XrReport As XtraReport, Row As XPObjectSourceRecord, PropertyName As String) As Integer
    Return GetPropertyValue(Of Integer)(XrReport, Row, PropertyName)
  End Function

  Public Shared Function GetDbl(XrReport As XtraReport, Row As XPObjectSourceRecord, PropertyName As String) As Double
    Return GetPropertyValue(Of Double)(XrReport, Row, PropertyName)
  End Function

  Public Shared Function GetDate(XrReport As XtraReport, Row As XPObjectSourceRecord, PropertyName As String) As Date
    Return GetPropertyValue(Of Date)(XrReport, Row, PropertyName)
  End Function

  Public Shared Function GetString(XrReport As XtraReport, Row As XPObjectSourceRecord, PropertyName As String) As String
    Return GetPropertyValue(Of String)(XrReport, Row, PropertyName)
  End Function

End Class
End Namespace
