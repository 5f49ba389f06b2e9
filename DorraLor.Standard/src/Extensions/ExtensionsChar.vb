Option Strict On
Option Explicit On
Imports System.Globalization
Imports System.Runtime.CompilerServices

Namespace Extensions

    ''' <summary>
    ''' Die folgenden Methoden dienen der Evaluierung, ob es sich bei einem 
    ''' Char um einen Buchstaben oder eine Ziffer handelt.
    ''' </summary>
     Public Module ExtensionsChar

        ''' <summary>
        ''' Ist eine Nummer 0-9
        ''' </summary>
        ''' <param name="c"></param>
        ''' <returns></returns>
        <Extension()>
        Public Function IsDigit(c As Char) As Boolean
            ' Only ASCII 0 to 9 count, and other Unicode digits that Char.IsDigit accepts are
            ' rejected.
            Return c >= "0"c AndAlso c <= "9"c
        End Function

        ''' <summary>
        ''' Ist ein Buchstabe in a-z egal ob LowerCase oder UpperCase
        ''' </summary>
        ''' <param name="c"></param>
        ''' <returns></returns>
        <Extension()>
        Public Function IsLetter(c As Char) As Boolean
            ' The character is lowercased with the current culture first, and only the 26 ASCII
            ' letters pass, so umlauts such as "ä" are rejected.
            Dim Lower As Char = c.ToLower
            Return Lower >= "a"c AndAlso Lower <= "z"c
        End Function

        ''' <summary>
        ''' Wandelt einen Char in Uppercase
        ''' </summary>
        ''' <param name="c"></param>
        ''' <returns></returns>
        <Extension()>
        Public Function ToUpper(c As Char) As Char
            ' This depends on the current culture, so results can differ between machines.
            Return CultureInfo.CurrentCulture.TextInfo.ToUpper(c)
        End Function

        ''' <summary>
        ''' Wandelt einen Char in Lowercase
        ''' </summary>
        ''' <param name="c"></param>
        ''' <returns></returns>
        <Extension()>
        Public Function ToLower(c As Char) As Char
            Return CultureInfo.CurrentCulture.TextInfo.ToLower(c)
        End Function

        ''' <summary>
        ''' Diese Methode gibt den ASCII-Wert zurück, der einem Char-Argument
        ''' zugrunde liegt (das erste Byte der UTF8-Kodierung).
        ''' </summary>
        ''' <param name="c"></param>
        ''' <returns></returns>
        <Extension()>
        Public Function Asc(c As Char) As Byte
            Dim Val() As Byte = System.Text.Encoding.UTF8.GetBytes(New Char() {c})
            ' Only the first UTF-8 byte is returned, and for characters above 127 this is a lead
            ' byte: "ä" gives 195.
            Return Val(0)
        End Function

        ''' <summary>
        ''' Ein Array von Chars in einen String umwandeln
        ''' </summary>
        <Extension()>
        Public Function GetText(Chars As IEnumerable(Of Char)) As String

            ' Chars must not be Nothing.
            Return New String(Chars.ToArray)

        End Function

    End Module

End Namespace
