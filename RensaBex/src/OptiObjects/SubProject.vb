' Models one part of a result: a SubProject owned by a Result, holding its own SubSource input and
' SubResult output, both created on first read. SetOwner forwards this subproject as owner to
' both. SubResult then passes the link on to its package and blank/cut lists, so one call rebuilds
' the whole back-reference chain below this subproject.
Imports System.ComponentModel
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.FktIOptiObjects
Imports RensaBex.Interfaces
Imports RensaBex.OptiObjects.FktObjects

Namespace OptiObjects
  <Serializable>
  Public Class SubProjectLst : Inherits Base.CollectionBaseIdTag(Of RensaBex.OptiObjects.SubProject)
    Public Sub New()
    End Sub

  End Class
End Namespace

Namespace OptiObjects

  <Serializable>
  Public Class SubProject : Inherits ProjectBase : Implements IOwner(Of Result), ISubProject

#Region "Variable/Constante"
    <NonSerialized>
    Private _Owner As Result
#End Region

#Region "Construktor"
    Public Sub New()
      MyBase.New
    End Sub
#End Region

#Region "Eigenschaften"

#Region "Owner As Result"
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As Result Implements IOwner(Of Result).Owner
      Get
        Return _Owner
      End Get
    End Property

    Public Sub SetOwner(Owner As Result) Implements IOwner(Of Result).SetOwner
      _Owner = Owner

      ' The Source and Result getters create empty objects when needed, so these calls never meet
      ' Nothing; the forwarding is repeated every time SetOwner runs.
      Source.SetOwner(Me)
      Result.SetOwner(Me)
    End Sub
#End Region

#Region "Source"
    Private _Source As SubSource
    Public Property Source As SubSource
      Get
        If _Source Is Nothing Then
          _Source = New SubSource
        End If
        Return _Source
      End Get
      Set(ByVal Value As SubSource)
        SetValue(_Source, Value, NameOf(Source))
      End Set
    End Property
    ''' <summary>
    ''' Assigning through ISubProject converts the value to SubSource, and the Result wrapper below
    ''' converts to SubResult, so only those concrete types are accepted.
    ''' </summary>
    Private Property ISubProject_Source As ISubSource Implements ISubProject.Source
      Get
        Return Source
      End Get
      Set(value As ISubSource)
        Source = value
      End Set
    End Property
#End Region

#Region "Result"
    Private _Result As SubResult
    Public Property Result As SubResult
      Get
        If _Result Is Nothing Then
          _Result = New SubResult
        End If
        Return _Result
      End Get
      Set(ByVal Value As SubResult)
        SetValue(_Result, Value, NameOf(Result))
      End Set
    End Property
    Private Property ISubProject_Result As ISubResult Implements ISubProject.Result
      Get
        Return Result
      End Get
      Set(value As ISubResult)
        Result = value
      End Set
    End Property

#End Region

#End Region

#Region "ToString"
    Public Overrides Function ToString() As String
      Dim txt As String = String.Format("{0}, {1}, {2}", MyBase.ToString, Source.GroupKey, Source.Dimension.ToString)

      ' The Result getter never returns Nothing, so the gain part is always appended, even for a
      ' newly created SubResult.
      If Result IsNot Nothing Then
        txt &= String.Format(", Gain: {0}", Result.GainInfo.Gain.R2)
      End If

      Return txt
    End Function
#End Region


  End Class

End Namespace
