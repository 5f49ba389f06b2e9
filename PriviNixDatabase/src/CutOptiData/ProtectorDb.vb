' Stores edge protection materials in table tbProtector, each with a name, the waste in
' millimetres per use, a colour for evaluations and free-text info. Only Administrator mode shows
' the class among the basis data, and AfterConstruction sets no defaults, so new rows start empty.
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.Xpo
Imports DorraLor.Xpo.Converter
Imports DisplayAttribute = System.ComponentModel.DataAnnotations.DisplayAttribute
Imports DorraLor.Attr.Daten
Imports DorraLor.Xpo

Namespace CutOptiData
<BasisData(GroupName:="Basisdaten", Mode:=BasisDataAttribute.ModeEnum.Administrator, SortInfoInGroup:="a0")>
<Description("Kanten-Schutz-Materialien")>
<Persistent("tbProtector")>
Public Class ProtectorDb
    Inherits RsXPObjectId

#Region "Konstruktoren"
    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction
    End Sub
#End Region

    <DisplayAttribute(Name:="Name", Description:="der Name des Anleimers")>
    Public Property ProtectorName As String
        Set(value As String)
            ValueSet(value, _ProtectorName, NameOf(ProtectorName))
        End Set
        Get
            Return _ProtectorName
        End Get
    End Property
    Private Property _ProtectorName As String
  
    ''' <summary>
    ''' Waste applies once per use of an edge of a cut piece, whichever side it is.
    ''' </summary>
    <DisplayAttribute(Name:="Verschnitt\nin mm", Description:="der Verschnitt in mm für je eine Nutzung (eine Kante vom Zuschnitt, egal welche Seite)")>
    Public Property Waste As Double
        Set(value As Double)
            ValueSet(value, _Waste, NameOf(Waste))
        End Set
        Get
            Return _Waste
        End Get
    End Property
    Private Property _Waste As Double

    <DisplayAttribute(Name:="Farbe", Description:="die Farbe in den Auswertungen")>
    <ValueConverter(GetType(ColorValueConverter))>
    Public Property Color As Color
        Set(value As Color)
            ValueSet(value, _Color, NameOf(Color))
        End Set
        Get
            Return _Color
        End Get
    End Property
    Private _Color As Color

    <DisplayAttribute(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz")>
    <DevExpress.Xpo.Size(SizeAttribute.Unlimited)>
    Public Property Info As String
        Set(value As String)
            ValueSet(value, _Info, NameOf(Info))
        End Set
        Get
            Return _Info
        End Get
    End Property
    Private Property _Info As String
End Class
End Namespace
