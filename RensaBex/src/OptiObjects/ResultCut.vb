' Represents one cut placed on a package in a result. It points back to its source cut by
' SourceCutId, records its number on the package and holds the positions where it was placed.
' SetOwner links it to its Package and passes the link on to its positions, which lets SourceCut
' and the positions' text properties resolve.
Imports System.ComponentModel
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.Interfaces
Imports RensaBex.OptiObjects.FktObjects

Namespace OptiObjects
  <Serializable>
  Public Class ResultCutLst : Inherits Base.CollectionBaseIdTag(Of OptiObjects.ResultCut)
    Public Sub New()
    End Sub
  End Class
End Namespace


Namespace OptiObjects
  <Serializable>
  <Attributes.VarInfoClass("RC")>
  Public Class ResultCut : Inherits Base.IdTag : Implements IOwner(Of Package), IResultCut

#Region "Variable/Constante"
    <NonSerialized>
    Private _Owner As Package
#End Region

#Region "Construktor"
    Public Sub New()
    End Sub
#End Region

#Region "Interface IOwner(Of Package)"
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As Package Implements IOwner(Of Package).Owner
      Get
        Return _Owner
      End Get
    End Property

    Public Sub SetOwner(Owner As Package) Implements IOwner(Of Package).SetOwner
      _Owner = Owner

      DoSetOwnerToList(Me, Positions)
    End Sub
#End Region

#Region "Eigenschaften"

    Public ReadOnly Property SourceCut As SourceCut
      Get
        ' Resolved on each read by walking from Owner to the owner's source and looking up its
        ' Cuts by SourceCutId; without an owner or a source the result is Nothing.
        Return Owner?.GetOwnerSource?.Cuts.ItemById(SourceCutId)
      End Get
    End Property

#Region "SourceCutId As Integer"
    Private _SourceCutId As Integer
    Public Property SourceCutId As Integer Implements IResultCut.SourceCutId
      Get
        Return _SourceCutId
      End Get
      Set(Value As Integer)
        SetValue(_SourceCutId, Value, NameOf(SourceCutId))
      End Set
    End Property
#End Region

#Region "NumberOnPackage As Integer"
    Private _NumberOnPackage As Integer
    Public Property NumberOnPackage As Integer Implements IResultCut.NumberOnPackage
      Get
        Return _NumberOnPackage
      End Get
      Set(Value As Integer)
        SetValue(_NumberOnPackage, Value, NameOf(NumberOnPackage))
      End Set
    End Property
#End Region

#Region "Positions"
    Private _Positions As ResultPositionLst
    Public Property Positions As ResultPositionLst
      Get
        If _Positions Is Nothing Then
          _Positions = New ResultPositionLst
        End If
        Return _Positions
      End Get
      Set(Value As ResultPositionLst)
        SetValue(_Positions, Value, NameOf(Positions))
      End Set
    End Property
    ''' <summary>
    ''' Assigning through the interface converts the value to ResultPositionLst, so any other
    ''' IEnumerable(Of IResultPosition) fails with InvalidCastException.
    ''' </summary>
    Private Property IResultCut_Positions As IEnumerable(Of IResultPosition) Implements IResultCut.Positions
      Get
        Return Positions
      End Get
      Set(value As IEnumerable(Of IResultPosition))
        Positions = Value
      End Set
    End Property

#End Region

#Region "Count (Anzahl Positions) As Integer"
    <Attributes.VarInfo("CO", TypFormatEnum.Ganzzahl)>
    Public ReadOnly Property Count As Integer
      Get
        ' Reading Count creates an empty positions list if none exists, so a cut without positions
        ' reports 0 rather than failing.
        Return Positions.Count
      End Get
    End Property
#End Region

#End Region

  End Class
End Namespace
