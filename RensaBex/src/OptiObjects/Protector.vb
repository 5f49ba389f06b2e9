' Defines the edge protector entries kept in a keyed list. Each Protector has a Key that cut
' pieces reference for their edges, a per-edge waste length and a display color, and ProtectorLst
' collects them through CollectionBaseKey.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports DorraLor.Attributes
Imports RensaBex.Attributes
Imports RensaBex.Base

Namespace OptiObjects

    ''' <summary>
    ''' List of Protector
    ''' </summary>
    <Serializable>
    Public Class ProtectorLst
        Inherits CollectionBaseKey(Of Protector)

    End Class

    ''' <summary>
    ''' Protectors Kantenschützer
    ''' </summary>
    <Serializable>
    <Description("Kantenschützer")>
    <VarInfoClass("PR")>
    Public Class Protector
        Inherits KeyTag


        Private _Waste As Double
        Private _ColorInt As Integer


        <Display(Name:="Protector Key", ShortName:="Key", Description:="die Kennung des Protectors (dieser Key wird den Zuschnitten an den Seiten (Kanten) zugeordnet)")>
        <VarInfo("KE", TypFormatEnum.Text)>
        <Import>
        Public Overrides Property Key As String
            Get
                ' Key only forwards to the base property. It is overridden so that the Display,
                ' VarInfo and Import attributes can be attached to it here.
                Return MyBase.Key
            End Get
            Set(Value As String)
                MyBase.Key = Value
            End Set
        End Property

        ''' <summary>
        ''' The \n in ShortName is a literal backslash followed by n, because VB string literals
        ''' have no escapes; any line break is up to the code that reads ShortName.
        ''' </summary>
        <Display(Name:="Abfall", ShortName:="Abfall\nKante", Description:="Verschnitt für je Schützer an Kante des Zuschnittes")>
        <DefaultValue(0.0)>
        <CanStandard()>
        <VarInfo("PRW", TypFormatEnum.Laenge)>
        Public Property Waste As Double
            Get
                Return _Waste
            End Get
            Set(Value As Double)
                SetValue(_Waste, Value)
            End Set
        End Property

        ''' <summary>
        ''' die Farbe als ARGB-Wert (für Packmusterbildern)
        ''' </summary>
        <DefaultValue(16777215)>
        <CanStandard()>
        <Display(Name:="Farbe", ShortName:="Farbe", Description:="die Farbe als ARGB-Wert (für Packmusterbildern)")>
        <VarInfo("CI", TypFormatEnum.Zahl)>
        Public Overridable Property ColorInt As Integer
            Get
                Return _ColorInt
            End Get
            Set(Value As Integer)
                SetValue(_ColorInt, Value)
            End Set
        End Property


        Public Overrides Function ToString() As String
            ' Combines key and waste: Key K1 with Waste 2.5 gives K1, 2.5. The number is formatted
            ' with the current culture.
            Return $"{Key}, {Waste}"
        End Function

    End Class

End Namespace
