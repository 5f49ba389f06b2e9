' Exposes the FktConvert conversion from ContentAlignment to StringFormat as an extension method.
Imports System.Drawing
Imports System.Runtime.CompilerServices


Namespace Extensions

Public Module ExtensionsContentAlignment

    <Extension()>
    Public Function ToStringFormat(ContentAlignment As ContentAlignment) As StringFormat
        Return FktConvert.Content_ContentAlignment_To_StringFormat(ContentAlignment)
    End Function

End Module
End Namespace
