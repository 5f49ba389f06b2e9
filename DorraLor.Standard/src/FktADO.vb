Imports System.Data.Common
Imports DorraLor.Extensions.ExtensionsObject
Public Class FktAdo
  ''' <summary>
  ''' Nothing and DBNull both become DBNull.Value, and an empty string is also turned into
  ''' DBNull.Value. Every other value is left unchanged.
  ''' </summary>
  Public Shared Sub Anpassen_DBParameter_Value(ByVal P As DbParameter)
    Select Case True
      Case ExtensionsObject.IsDbNullOrNothing(P.Value)
        P.Value = DBNull.Value
      Case P.Value.GetType Is GetType(String) 'Leere Strings soll es nicht geben --> DBNull
        If CStr(P.Value) = "" Then
          P.Value = DBNull.Value
        End If

    End Select
  End Sub
  ''' <summary>
  ''' Changes DbType only while the value is Nothing or DBNull. Enums map to Int32, and other types
  ''' are looked up in TypeMap_DbTypes.
  ''' </summary>
  Public Shared Sub Anpassen_DBParameter_DBType(ByVal P As DbParameter, ByVal Type As Type)
    Select Case True
      Case ExtensionsObject.IsDbNullOrNothing(P.Value)
        If Type.IsEnum Then
          P.DbType = DbType.Int32
        Else
          P.DbType = Ado.TypeMap_DbTypes.Instanz(Type)
        End If
    End Select
  End Sub
  Public Shared Sub Setze_DBParameterValue(
                                   ByVal Parameter As DbParameter,
                                   ByVal Value As Object)
    Parameter.Value = Value
    Anpassen_DBParameter_Value(Parameter)
    ' Uses the original Value, not the normalized one. For example, Value "" becomes DBNull and
    ' then gets the DbType mapped for String. A non-empty value skips the DbType step, because
    ' P.Value is not null.
    If Not ExtensionsObject.IsDbNullOrNothing(Value) Then
      Anpassen_DBParameter_DBType(Parameter, Value.GetType)
    End If
  End Sub
End Class
