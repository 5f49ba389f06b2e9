Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Linq

Namespace TypeConverter

''' <summary>
''' Offers the names of the font families installed on this machine as a fixed choice list.
''' </summary>
Public Class FontNameConverter
    Inherits ConverterFuerTextAuswahlListe

#Disable Warning CA1062 ' Validate arguments of public methods
    Public Overrides Function HoleTexte(context As ITypeDescriptorContext) As IEnumerable(Of String)
#Enable Warning CA1062 ' Validate arguments of public methods
        Using _fontfamilies As InstalledFontCollection = New InstalledFontCollection()

            ' The names are copied into the array before Using disposes the font collection.
            Dim allFonts As FontFamily() = _fontfamilies.Families
            Dim _fonts As String() = New String(allFonts.Count - 1) {}

            For i As Integer = 0 To allFonts.Count - 1

                _fonts(i) = allFonts(i).Name

            Next
            Return _fonts
        End Using
    End Function

#Disable Warning CA1062 ' Validate arguments of public methods
    Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
#Enable Warning CA1062 ' Validate arguments of public methods
        Return True
    End Function

#Disable Warning CA1062 ' Validate arguments of public methods
    ''' <summary>
    ''' With an exclusive list the grid offers a drop-down only, so a font that is not installed
    ''' cannot be typed in.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
#Enable Warning CA1062 ' Validate arguments of public methods
        Return True
    End Function
End Class

End Namespace
