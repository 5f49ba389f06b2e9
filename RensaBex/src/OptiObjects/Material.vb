' Describes a cutting material with its key, cut width and optimisation type. A Source owns each
' Material, and MaterialLst collects them keyed by Key rather than by an Id like the other lists.
' The Key override only forwards to the base property; what it adds are the display, VarInfo and
' Import attributes. CutWidth and Dimension are marked for import as well. The Owner link is
' excluded from serialization and must be restored with SetOwner after loading.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports DorraLor.Attributes
Imports RensaBex.Attributes
Imports RensaBex.Interfaces

Namespace OptiObjects
  <Serializable>
  Public Class MaterialLst : Inherits Base.CollectionBaseKey(Of OptiObjects.Material)
    Public Sub New()
    End Sub
  End Class
End Namespace

Namespace OptiObjects

  <Serializable>
  <Description("Materialien")>
  <VarInfoClass("MA")>
  Public Class Material : Inherits Base.KeyTag : Implements IOwner(Of Source), IMaterial

#Region "Variable/Constante"
    <NonSerialized>
    Private _Owner As Source
#End Region

#Region "Construktor"
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Eigenschaften Interface"
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As Source Implements IOwner(Of Source).Owner
      Get
        Return _Owner
      End Get
    End Property

    ''' <summary>
    ''' This only stores the reference; the material is not added to any list of the owner here.
    ''' </summary>
    Public Sub SetOwner(Owner As Source) Implements IOwner(Of Source).SetOwner
      _Owner = Owner
    End Sub
#End Region

#Region "Eigenschaften"

#Region "Key"
    <DisplayAttribute(Name:="Material Key", ShortName:="Key", Description:="die Kennung des Materials (dieser Key wird den Rohlingen und Zuschnitten zugeordnet)")>
    <VarInfo("KE", TypFormatEnum.Text)>
    <Import>
    Public Overrides Property Key As String
      Get
        Return MyBase.Key
      End Get
      Set(ByVal Value As String)
        MyBase.Key = Value
      End Set
    End Property
#End Region

#Region "CutWidth As Double"
    Private _CutWidth As Double
    <DisplayAttribute(Name:="Schnittbreite")>
    <Import>
    Public Property CutWidth As Double Implements IMaterial.CutWidth
      Get
        Return _CutWidth
      End Get
      Set(Value As Double)
        SetValue(_CutWidth, Value, NameOf(CutWidth))
      End Set
    End Property

#End Region

#Region "Dimension As DimensionEnum"
    Private _Dimension As DimensionEnum
    <DisplayAttribute(Name:="Optimierungstyp")>
    <Import>
    Public Property Dimension As DimensionEnum Implements IMaterial.Dimension
      Get
        Return _Dimension
      End Get
      Set(Value As DimensionEnum)
        SetValue(_Dimension, Value, NameOf(Dimension))
      End Set
    End Property

#End Region

#End Region

#Region "ToString"
    ''' <summary>
    ''' String.Format uses the current culture, so a CutWidth of 3.5 is written as 3,5 under a
    ''' German culture, followed by the enum name of Dimension.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return String.Format("{0}, {1}", CutWidth, Dimension.ToString)
    End Function
#End Region

  End Class

End Namespace
