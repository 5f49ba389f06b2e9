Imports System.Runtime.CompilerServices
Namespace Extensions
Public Module ExtensionsObject

    <Extension()>
    Public Function ToStringOb(obj As Object, Optional TextNothing As String = "Nothing") As String
        ' DBNull is not treated as missing here, so it goes to its own ToString.
        If obj Is Nothing Then Return TextNothing
        Return obj.ToString
    End Function


    ''' <summary>
    ''' Prüft ob obj Nothing oder Dbnull ist
    ''' </summary>
    <Extension()>
    Public Function IsDbNullOrNothing(obj As Object) As Boolean
        If obj Is Nothing Then Return True
        ' DBNull.Value counts as missing in the same way as Nothing.
        If Convert.IsDBNull(obj) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Prüft ob Value nicht Nothing oder Dbnull ist
    ''' </summary>
    <Extension()>
    Public Function IsNotDBNullOrNothing(Value As Object) As Boolean
        Return Not IsDbNullOrNothing(Value)
    End Function


    ''' <summary>
    ''' 'Validiert die Value und gibt die Fehlertext zurück. Falls alles ok ist, wird Nothing zurückgegeben
    ''' </summary>
    ''' <remarks>Bei one Fehlertext =Nothing </remarks>
    <Extension()>
    Public Function GetValidationText(Value As Object) As Generic.List(Of String)
        Return DorraLor.FktValidate.ValidateObject(Value, True, Nothing)
    End Function


    ''' <summary>
    '''Gibt bei Nothing oder Null den Std_Null_or_Nothing zurück
    ''' </summary>
    <Extension()>
    Public Function GetValueOrDefault(Value As Object, Optional Std_Null_or_Nothing As Object = Nothing) As Object
        ' DBNull.Value is replaced by the default just like Nothing.
        If IsDbNullOrNothing(Value) Then Return Std_Null_or_Nothing
        Return Value
    End Function

    ''' <summary>
    '''Gibt bei Nothing oder Null den Std_Null_or_Nothing zurück
    ''' </summary>
    <Extension()>
    Public Function GetValueOrDefault(Value As Integer, Optional Std_Null_or_Nothing As Integer = 0) As Integer
        If Value = 0 Then Return Std_Null_or_Nothing
        Return Value
    End Function

    ''' <summary>
    '''Gibt bei Nothing oder Null den Std_Null_or_Nothing zurück
    ''' </summary>
    <Extension()>
    Public Function GetValueOrDefault(Value As Double, Optional Std_Null_or_Nothing As Double = 0) As Double
        If Value = 0 Then Return Std_Null_or_Nothing
        Return Value
    End Function

    ''' <summary>
    '''Gibt bei Nothing oder Null den Std_Null_or_Nothing zurück
    ''' </summary>
    <Extension()>
    Public Function GetValueOrDefault(Value As System.Guid, Optional Std_Null_or_Nothing As System.Guid = Nothing) As System.Guid
        If Value = System.Guid.Empty Then Return Std_Null_or_Nothing
        Return Value
    End Function


    <Extension()>
    Public Function GetValueOrDefault(Value As String, Optional Std_Null_or_Nothing As String = Nothing, Optional comparisonType As StringComparison = StringComparison.OrdinalIgnoreCase) As String
        ' Only Nothing gives the default. An empty string is returned unchanged.
        If String.Equals(Value, Nothing, comparisonType) Then Return Std_Null_or_Nothing
        Return Value
    End Function

    ''' <summary>
    ''' Gibt die Description zurück
    ''' </summary>
    <Extension()>
    Public Function GetDescription(Of T)(Value As T) As String
        ' The lookup uses the static type T, not the runtime type of Value. A derived object held
        ' in a base-typed variable is looked up as the base type.
        Return ExtensionsType.GetDescription(GetType(T))
    End Function


End Module
End Namespace
