' Groups the display format settings: a flag for showing ARGB values in color editors and three
' nested format objects for units, invalid grid input and CSV. Each nested object is created on
' first read, so assigning Nothing through a setter only resets it to a fresh instance at the next
' access.
Imports galdaTix.Base
Imports DorraLor.Helpers
Imports DorviNix.Helpers

<Serializable>
<ComponentModel.Description("Formate")>
Public Class SettingsFormate
    Inherits PropertyChangedBase

    ''' <summary>
    ''' Shared by the DefaultValue attribute and the initializer, so both name the same default,
    ''' False.
    ''' </summary>
    Private Const coShowColorValuesForARGB As Boolean = False

    Public Sub New()


    End Sub

#Region "Farben"
    <ComponentModel.DefaultValue(coShowColorValuesForARGB)>
    <ComponentModel.Description("in Farb-Editoren die ARGB-Farbwerte anzeigen")>
    Public Property ShowColorValuesForARGB As Boolean = coShowColorValuesForARGB
#End Region

    <ComponentModel.Description("Anzeigeformat für Längen/Flächen/Ausbeute")>
    Public Property UnitFormats As UnitFormats
        Get
            If _UnitFormats Is Nothing Then
                _UnitFormats = New UnitFormats
            End If
            Return _UnitFormats
        End Get
        Set(value As UnitFormats)
            ' Goes through the base class's SetValue rather than writing the field directly, as
            ' the other nested format setters do.
            SetValue(_UnitFormats, value)
        End Set
    End Property
    Private _UnitFormats As UnitFormats

    <ComponentModel.Description("Anzeigeformat für fehlerhafte Eingaben")>
    Public Property GridViewFormats As GridViewFormats
        Get
            If _GridViewFormats Is Nothing Then
                _GridViewFormats = New GridViewFormats
            End If
            Return _GridViewFormats
        End Get
        Set(value As GridViewFormats)
            SetValue(_GridViewFormats, value)
        End Set
    End Property
    Private _GridViewFormats As GridViewFormats


    <ComponentModel.Description("Csv-Formate")>
    Public Property CsvFormat As CsvInfo
        Get
            If _CsvFormat Is Nothing Then
                _CsvFormat = New CsvInfo
            End If
            Return _CsvFormat
        End Get
        Set(value As CsvInfo)
            SetValue(_CsvFormat, value)
        End Set
    End Property
    Private _CsvFormat As CsvInfo

End Class
