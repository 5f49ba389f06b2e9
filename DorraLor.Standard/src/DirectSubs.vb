Public Module DirectSubs

  ''' <summary>
  ''' wenn Value Nothing ist, wird das neue Objekt erzeugt (mit Activator)
  ''' </summary>
  Public Function CheckNothing(Of T As New)(ByRef Value As T) As T
    ' Writes back through ByRef, so the caller's variable holds the new instance; a value type is
    ' never Nothing and comes back unchanged.
    If (Value Is Nothing) Then Value = Activator.CreateInstance(Of T)()
    Return Value
  End Function

  ''' <summary>
  ''' Nothing and DBNull both become an empty string, so database nulls read the same as missing
  ''' values.
  ''' </summary>
  Public Function ToString_OBtoLEER(Value As Object) As String
    If (Value Is Nothing) Then Return ""
    If (Convert.IsDBNull(Value)) Then Return ""
    Return (Value.ToString())
  End Function

  ''' <summary>
  ''' erzeugt Ein Exception mit den angegeben Werten
  ''' </summary>
  ''' <param name="Msg">die Message-Meinung</param>
  ''' <param name="DataKey">der Data-Key (NOTHING oder Leer =&gt; Item(1)-Key="Date_Error", Value1 ist die Message, Value2 das Datum (UTCNOW)</param>
  ''' <param name="DataValue">der der zugeordnete Wert</param>
  ''' <returns>die Exception</returns>
  Public Function GetEx(Msg As String, DataKey As String, DataValue As Object) As Exception
    ' Forwards unchanged to FktException.GetEx.
    Return FktException.GetEx(Msg, DataKey, DataValue)
  End Function

  ''' <summary>
  ''' erzeugt Ein Exception mit den angegeben Werten
  ''' </summary>
  ''' <param name="Msg">die Message-Meinung</param>
  ''' <param name="DataKeys">die Liste der Data-Keys (NOTHING=&gt; Item(1)-Key="Date_Error", Value1 ist die Message, Value2 das Datum (UTCNOW)</param>
  ''' <param name="DataValues">die Liste der zugeordneten Werte</param>
  ''' <returns>die Exception</returns>
  Public Function GetEx(Msg As String, DataKeys() As String, DataValues() As Object) As Exception
    ' Forwards unchanged to FktException.GetEx.
    Return FktException.GetEx(Msg, DataKeys, DataValues)
  End Function

End Module
