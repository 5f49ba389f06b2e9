' Holds a waste length and a color as editable standard values, with display names, defaults and a
' color editor for property editing; Waste raises change notification through SetValue, while
' ColorInt, an auto-property, does not.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Runtime.CompilerServices
Imports System.ComponentModel.DataAnnotations

Namespace Actions
<Serializable>
Public Class StandardValuesProtector
    Inherits DorraLor.Helpers.PropertyChangedBase

#Region "Standard-Values"

    Private _Waste As Double
    <Display(Name:="Verschnitt in mm", Description:="der Verschnitt in mm für je eine Nutzung (eine Kante vom Zuschnitt, egal welche Seite)")>
    <DefaultValue(0D)>
    Public Property Waste As Double
        Get
            Return _Waste
        End Get
        Set(value As Double)
            SetValue(_Waste, value, "Waste")
        End Set
    End Property

    ''' <summary>
    ''' The DefaultValue -65536 is the signed ARGB value of Color.Red and matches the initializer.
    ''' </summary>
    <Display(Name:="Farbe", Description:="die Farbe in den Auswertungen")>
    <DefaultValue(-65536)>
    <Editor(GetType(DorraLor.TypeEditors.IntegerColorEditor), GetType(UITypeEditor))>
    Public Property ColorInt As Integer = Color.Red.ToArgb

#End Region

    ''' <summary>
    ''' Returns an empty string instead of the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ""
    End Function


End Class
End Namespace
