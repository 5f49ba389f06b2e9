' Holds the result of one subproject, working on the same package and blank/cut lists as Result
' and adding one GainInfo that is created on first read. SetOwner stores the owning SubProject and
' passes this result to the package list and the used and unused blank and cut lists. Unlike
' Result, it has no subprojects of its own to update.
Imports System.ComponentModel
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.FktIOptiObjects
Imports RensaBex.Interfaces
Imports RensaBex.OptiObjects.FktObjects

Namespace OptiObjects
  <Serializable>
  Public Class SubResult : Inherits Base.ResultBase : Implements IOwner(Of SubProject), ISubResult

#Region "Variable/Constante"
    <NonSerialized>
    Private _Owner As SubProject
#End Region

#Region "Construktor"
    Public Sub New()
      MyBase.New()
    End Sub
#End Region
#Region "Eigenschaften Interface"

    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As SubProject Implements IOwner(Of SubProject).Owner
      Get
        Return _Owner
      End Get
    End Property

    Public Sub SetOwner(Owner As SubProject) Implements IOwner(Of SubProject).SetOwner
      _Owner = Owner

      DoSetOwnerToList(Me, Packages)
      DoSetOwnerToList(Me, UsedBlancs)
      DoSetOwnerToList(Me, UsedCuts)
      DoSetOwnerToList(Me, NotUsedBlancs)
      DoSetOwnerToList(Me, NotUsedCuts)
    End Sub
#End Region

#Region "GainInfo"
    Private _GainInfo As GainInfo
    Public Property GainInfo As GainInfo
      Get
        If _GainInfo Is Nothing Then
          _GainInfo = New GainInfo
        End If
        Return _GainInfo
      End Get
      Set(ByVal Value As GainInfo)
        SetValue(_GainInfo, Value, NameOf(GainInfo))
      End Set
    End Property
    ''' <summary>
    ''' Assigning through ISubResult converts the value to GainInfo, so another IGainInfo
    ''' implementation fails with InvalidCastException.
    ''' </summary>
    Private Property ISubResult_GainInfo As IGainInfo Implements ISubResult.GainInfo
      Get
        Return GainInfo
      End Get
      Set(value As IGainInfo)
        GainInfo = value
      End Set
    End Property
#End Region

  End Class

End Namespace
