' Defines a hole, a Position that belongs to a SourceBlanc and carries a colour, together with
' HoleLst, the Id-tagged collection that holds the holes. The owner link is set from outside
' through SetOwner and is kept out of every serialized form, so after loading it is Nothing until
' SetOwner runs again.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.Attributes
Imports RensaBex.Interfaces

Namespace OptiObjects
  <Serializable>
  Public Class HoleLst : Inherits Base.CollectionBaseIdTag(Of OptiObjects.Hole)
    Public Sub New()
    End Sub
  End Class
End Namespace

Namespace OptiObjects
  <Serializable>
  <Description("Löcher (nur Platten)")>
  <VarInfoClass("HO")>
  Public Class Hole : Inherits Position : Implements IOwner(Of SourceBlanc), IHole


#Region "Variable/Constante"
    <NonSerialized>
    Private _Owner As SourceBlanc
#End Region

#Region "Construktor"
    Public Sub New()
    End Sub
#End Region

#Region "Eigenschaften Interface"

    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As SourceBlanc Implements IOwner(Of SourceBlanc).Owner
      Get
        Return _Owner
      End Get
    End Property

    Public Sub SetOwner(Owner As SourceBlanc) Implements IOwner(Of SourceBlanc).SetOwner
      _Owner = Owner
    End Sub

#End Region

#Region "ColorInt As Integer"
    Private _ColorInt As Integer

    ''' <summary>
    ''' DefaultValue only tells designers and serializers what the default is and does not assign
    ''' it, so a new Hole starts with ColorInt 0 until something applies the default.
    ''' </summary>
    <DefaultValue(-10753)>
    <CanStandard>
    <DisplayAttribute(Name:="Farbe", ShortName:="Farbe", Description:="die Farbe als ARGB-Wert (für Packmusterbildern)")>
    <VarInfo("CI", TypFormatEnum.Ganzzahl)>
    Public Overridable Property ColorInt As Integer Implements IHole.ColorInt
      Get
        Return _ColorInt
      End Get
      Set(Value As Integer)
        SetValue(_ColorInt, Value, NameOf(ColorInt))
      End Set
    End Property
#End Region

  End Class

End Namespace
