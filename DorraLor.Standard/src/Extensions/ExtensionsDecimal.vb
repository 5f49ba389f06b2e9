Namespace Extensions
Public Module ExtensionsDecimal


    ''' <summary>
    ''' Formatiert einen Dezimalwert mit 2 Nachkommestellen.
    ''' </summary>
    ''' <param name="Zahl">Wert, der formatiert werden soll</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function F2(Zahl As Decimal) As String
        ' "n2" uses the current culture. Example: 1234.5 gives "1,234.50" under en-US.
        Return Zahl.ToString("n2")
    End Function

End Module
End Namespace
