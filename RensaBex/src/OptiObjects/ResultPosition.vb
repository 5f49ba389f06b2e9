' Describes one placement of a result cut, adding a rotation flag to Position and two display
' texts built from the owning cut's source cut. Both texts depend on SetOwner having been called,
' since they reach the source cut through the owner.
Imports System.ComponentModel
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports RensaBex.Interfaces
Imports IOptiObjects

Namespace OptiObjects
  <Serializable>
  Public Class ResultPositionLst : Inherits Base.CollectionBaseIdTag(Of OptiObjects.ResultPosition)
    Public Sub New()
    End Sub
  End Class
End Namespace

Namespace OptiObjects
  <Serializable>
  <Attributes.VarInfoClass("RPO")>
  Public Class ResultPosition : Inherits Position : Implements IOwner(Of ResultCut), IResultPosition

#Region "Variable/Constante"
    <NonSerialized>
    Private _Owner As ResultCut
#End Region

#Region "Construktor"
    Public Sub New()
    End Sub
#End Region

#Region "Eigenschaften Interface"
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As ResultCut Implements IOwner(Of ResultCut).Owner
      Get
        Return _Owner
      End Get
    End Property

    Public Sub SetOwner(Owner As ResultCut) Implements IOwner(Of ResultCut).SetOwner
      _Owner = Owner
    End Sub

#Region "IsRotated As Boolean"
    Private _IsRotated As Boolean
    <Attributes.VarInfo("R", TypFormatEnum.BoolChr)>
    Public Property IsRotated As Boolean Implements IResultPosition.IsRotated
      Get
        Return _IsRotated
      End Get
      Set(Value As Boolean)
        SetValue(_IsRotated, Value, NameOf(IsRotated))
      End Set
    End Property
#End Region

#End Region

#Region "Eigenschaften"
    Public ReadOnly Property TextSourceCut As String
      Get
        ' If the owner or its source cut is missing, Txt is Nothing, and VB concatenation treats
        ' Nothing as empty, so a rotated position without an owner yields just "*".
        Dim Txt As String = Owner?.SourceCut?.NameObject
        If IsRotated = True Then
          Txt &= "*"
        End If
        Return Txt
      End Get
    End Property

    Public ReadOnly Property TextSourceCutMass As String
      Get
        Dim Txt As String = Owner?.SourceCut?.TextNameMass
        If IsRotated = True Then
          Txt &= "*"
        End If
        Return Txt
      End Get
    End Property

#End Region

#Region "Clone"
    ''' <summary>
    ''' MemberwiseClone makes a shallow copy: the copy shares the same owner and any reference-type
    ''' fields with the original.
    ''' </summary>
    Public Overloads Function Clone() As ResultPosition
      Return Me.MemberwiseClone
    End Function

#End Region

  End Class
End Namespace
