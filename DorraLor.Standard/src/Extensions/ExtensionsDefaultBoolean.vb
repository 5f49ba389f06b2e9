Imports DorraLor.En

Namespace Extensions
Public Module ExtensionsDefaultBoolean


    ''' <summary>
    ''' Verwandelt den Enum-Wert in einen Boolean. Ist der Enum-Wert DefBoolEmpty wird der in Default angegbene Wert zurückgegeben.
    ''' </summary>
    ''' <param name="Value">Wert, der verwandelt werden soll. Ungleich DefBoolEmpty, dann wird der Wert von DefBoolTrue erhalten (true oder false).</param>
    ''' <param name="Default">Wert, der bei Value = DefBoolEmpty zurückgegeben wird.</param>
    ''' <returns>Boolean</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToBoolean(ByVal Value As DefaultBoolean, ByVal [Default] As Boolean) As Boolean
        ' Any value other than True or False, DefBoolEmpty included, returns Default.
        Select Case Value
            Case DefaultBoolean.True
                Return True
            Case DefaultBoolean.False
                Return False
        End Select
        Return [Default]
    End Function

End Module
End Namespace
