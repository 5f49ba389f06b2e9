' Holds a list of IniValue entries that is filled through Add_Value and then saved, loaded or
' rendered as one block of text. Saving and loading walk the list in order against the same file,
' and entries with a duplicate section and key are each processed.
Imports DorraLor.Extensions

Namespace IniFiles
Public Class IniValues
    Inherits List(Of IniValue)

    ''' <summary>
    ''' Returns the entry it added so callers can set further fields on it.
    ''' </summary>
    Public Function Add_Value(ByVal Section As String, ByVal Key As String, ByVal Value As String, ByVal [Default] As String) As IniValue
        Dim INI_Value As New IniValue
        INI_Value.Init(Section, Key, Value, [Default])
        Add(INI_Value)
        Return INI_Value
    End Function

    Public Sub Save_To_File(ByVal Filename As String)
        For Each INI_Value As IniValue In Me
            INI_Value.Save_To_File(Filename)
        Next
    End Sub

    Public Sub Load_From_File(ByVal Filename As String)
        For Each INI_Value As IniValue In Me
            INI_Value.Load_From_File(Filename)
        Next
    End Sub

    ''' <summary>
    ''' Entries A=1 and B=2 give "A=1" CRLF "B=2", or "1" CRLF "2" with Mit_Key False; separators go
    ''' only between entries, so an empty list yields "".
    ''' </summary>
    Public Function GetText(Optional ByVal Mit_Key As Boolean = True, Optional ByVal Trenn_KeyValue As String = "=", Optional ByVal Trenn_Values As String = vbCrLf) As String
        Dim Ergebnis As String = ""
        Dim Erster As Boolean = True
        For Each INI_Value As IniValue In Me
            Dim Key As String = If(Mit_Key, INI_Value.Key & Trenn_KeyValue, "")
            If Not Erster Then
                Ergebnis &= Trenn_Values
            End If
            Erster = False
            Ergebnis &= Key & INI_Value.Value
        Next
        Return Ergebnis
    End Function

End Class
End Namespace
