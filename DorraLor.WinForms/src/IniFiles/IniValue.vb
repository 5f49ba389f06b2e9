' Holds one INI entry as section, key, text value and default, and writes or reads only that entry
' through FktIni; PropertyAttribut links it back to the attribute it was built from.
Namespace IniFiles
Public Class IniValue
    '020810+++
    '200123+++
    Public Property Section As String
    Public Property Key As String
    Public Property Value As String
    Public Property [Default] As String = ""
    Public Property PropertyAttribut As InIni

    'Für Deserialisieren
    Public Sub Init(ByVal Section As String, ByVal Key As String, ByVal Value As String, ByVal [Default] As String)
        Me.Section = Section
        Me.Key = Key
        Me.Value = Value
        Me.Default = [Default]
    End Sub

    Public Sub Save_To_File(ByVal Filename As String)
        DorraLor.WinForms.FktIni.WertSchreiben(Filename, Section, Key, Value)
    End Sub

    Public Sub Load_From_File(ByVal Filename As String)
        ' Overwrites Value, handing Default to WertLesen together with the section and key.
        Value = DorraLor.WinForms.FktIni.WertLesen(Filename, Section, Key, [Default], 1024)
    End Sub
End Class
End Namespace
