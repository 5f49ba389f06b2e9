' Holds the outcome of an optimisation run for a Project: gain figures, the subprojects the run
' was split into, and the package and blank/cut lists it works on. SetOwner must be called after
' creation or loading, because it restores the owner link and passes this result on to every child
' list. Sort_Packages expands a sort mode into a chain of tie-breaking criteria and sorts the
' packages with a comparer that reads the Source. It then records the chain and raises
' Changed_Packages_ActiveSortOrder when the order differs. SetTotals renumbers totals for the
' whole result and separately for each subproject result.
Imports System.ComponentModel
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports IOptiObjectsExtensions
Imports RensaBex.FktIOptiObjects
Imports RensaBex.Helpers
Imports RensaBex.Interfaces
Imports RensaBex.OptiObjects.FktObjects
Imports RensaBex.Sort

Namespace OptiObjects
  <Serializable>
  Public Class Result : Inherits Base.ResultBase : Implements IOwner(Of Project), IResult

#Region "Variable/Constante"
    <NonSerialized>
    Private _Owner As Project
#End Region

#Region "Construktor"
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Eigenschaften Interface"

    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As Project Implements IOwner(Of Project).Owner
      Get
        Return _Owner
      End Get
    End Property

    Public Sub SetOwner(Owner As Project) Implements IOwner(Of Project).SetOwner
      _Owner = Owner

      ' All six lists receive this result as owner, starting with SubProjects and followed by the
      ' packages and the used and unused blank and cut lists.
      DoSetOwnerToList(Me, SubProjects)
      DoSetOwnerToList(Me, Packages)
      DoSetOwnerToList(Me, UsedBlancs)
      DoSetOwnerToList(Me, UsedCuts)
      DoSetOwnerToList(Me, NotUsedBlancs)
      DoSetOwnerToList(Me, NotUsedCuts)
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' NonSerialized on the event keeps its subscribers out of binary serialization, so handlers
    ''' must be attached again after loading.
    ''' </summary>
    <NonSerialized>
    Public Event Changed_Packages_ActiveSortOrder As EventHandler
#End Region

#Region "Eigenschaften"

#Region "DimensionMulti As DimensionMulti"
    Private _DimensionMulti As DimensionMultiEnum
    Public Property DimensionMulti As DimensionMultiEnum Implements IResult.DimensionMulti
      Get
        Return _DimensionMulti
      End Get
      Set(Value As DimensionMultiEnum)
        SetValue(_DimensionMulti, Value, NameOf(DimensionMulti))
      End Set
    End Property
#End Region

#Region "GainInfos As GainInfos"
    Private _GainInfos As GainInfos
    Public Property GainInfos As GainInfos
      Get
        If _GainInfos Is Nothing Then
          _GainInfos = New GainInfos
        End If
        Return _GainInfos
      End Get
      Set(ByVal Value As GainInfos)
        SetValue(_GainInfos, Value, NameOf(GainInfos))
      End Set
    End Property
    Private Property IResult_GainInfos As IGainInfos Implements IResult.GainInfos
      Get
        Return GainInfos
      End Get
      Set(value As IGainInfos)
        GainInfos = value
      End Set
    End Property

#End Region

#Region "SubProjects As SubProjectLst"
    Private _SubProjects As SubProjectLst
    <Description("alle Teil-Projekte laut Materialien und PrioFix")>
    Public Property SubProjects As SubProjectLst
      Get
        If _SubProjects Is Nothing Then
          _SubProjects = New SubProjectLst
        End If
        Return _SubProjects
      End Get
      Set(ByVal Value As SubProjectLst)
        SetValue(_SubProjects, Value, NameOf(SubProjects))
      End Set
    End Property

    Private Property IResult_SubProjects As IEnumerable(Of ISubProject) Implements IResult.SubProjects
      Get
        If _SubProjects Is Nothing Then
          _SubProjects = New SubProjectLst
        End If
        Return _SubProjects
      End Get
      Set(value As IEnumerable(Of ISubProject))
        Throw New NotImplementedException("ISubProjects")
      End Set
    End Property

#End Region

#Region "Packages_ActiveSortOrder As CSortMode_Packages"
    ''' <summary>
    ''' The field is initialised here and also guarded in the getter, so Packages_ActiveSortOrder
    ''' never returns Nothing, even when a serializer creates the object without running the
    ''' initializer.
    ''' </summary>
    Private _Packages_ActiveSortOrder As New CSortMode_Packages
    <Description("Sortierfolge der Packmuster")>
    Public Property Packages_ActiveSortOrder As CSortMode_Packages
      Get
        If _Packages_ActiveSortOrder Is Nothing Then _Packages_ActiveSortOrder = New CSortMode_Packages
        Return _Packages_ActiveSortOrder
      End Get
      Private Set(ByVal Value As CSortMode_Packages)
        ' Equality is checked first, so the change event fires only for a different order; setting
        ' the same order again is silent.
        If Packages_ActiveSortOrder.Equals(Value) = True Then Exit Property
        _Packages_ActiveSortOrder = Value
        RaiseEvent Changed_Packages_ActiveSortOrder(Me, EventArgs.Empty)
      End Set
    End Property

#End Region

#End Region

#Region "Sort_Packages"
    Public Sub Sort_Packages(Source As Source, SortMode As SortModePackagesEnum)

      Dim SortModes As SortModePackagesEnum() = Nothing

      ' Each primary mode expands into a fixed chain of tie-breakers. For example, Stueck becomes
      ' Stueck, Diebstahl, Gain, Rohling, so packages that are equal on the first key are ordered
      ' by the next.
      Select Case SortMode
        Case SortModePackagesEnum.Diebstahl
          SortModes = GetSorts(SortModePackagesEnum.Diebstahl, SortModePackagesEnum.Stueck)
        Case SortModePackagesEnum.Stueck
          SortModes = GetSorts(SortModePackagesEnum.Stueck, SortModePackagesEnum.Diebstahl, SortModePackagesEnum.Gain, SortModePackagesEnum.Rohling)
        Case SortModePackagesEnum.Gain
          SortModes = GetSorts(SortModePackagesEnum.Gain, SortModePackagesEnum.Stueck, SortModePackagesEnum.Rohling)
        Case SortModePackagesEnum.Preis
          SortModes = GetSorts(SortModePackagesEnum.Preis, SortModePackagesEnum.Diebstahl, SortModePackagesEnum.Gain, SortModePackagesEnum.Rohling)
        Case SortModePackagesEnum.Rohling
          SortModes = GetSorts(SortModePackagesEnum.Rohling, SortModePackagesEnum.Diebstahl)
        Case SortModePackagesEnum.Durchgang
          SortModes = GetSorts(SortModePackagesEnum.Durchgang, SortModePackagesEnum.Diebstahl, SortModePackagesEnum.Gain, SortModePackagesEnum.Rohling)
        Case SortModePackagesEnum.Laenge
          SortModes = GetSorts(SortModePackagesEnum.Laenge, SortModePackagesEnum.Stueck)
        ' Modes not listed here leave both the packages and the recorded sort order unchanged.
        Case Else
          Exit Sub
      End Select

      Sort_Packages(Source, SortModes)
    End Sub

    ''' <summary>
    ''' A call with exactly one mode selects the other overload, because VB prefers the form without
    ''' ParamArray expansion. Calls with two or more modes, or with an array, come here and use the
    ''' modes as given, with no tie-breakers added.
    ''' </summary>
    Public Sub Sort_Packages(Source As Source, ParamArray SortMode As SortModePackagesEnum())

      Dim Comp As SortPackagesComparer = New SortPackagesComparer(Source, SortMode)

      Packages.SortColl(Comp)

      Dim R As New CSortMode_Packages
      R.Init_From_Array(SortMode)
      Packages_ActiveSortOrder = R
    End Sub

    ''' <summary>
    ''' Returns the ParamArray itself, a shorthand for building the criteria arrays in
    ''' Sort_Packages.
    ''' </summary>
    Private Function GetSorts(ParamArray SortMode As SortModePackagesEnum()) As SortModePackagesEnum()
      Return SortMode
    End Function

#End Region

#Region "ToString"

    Public Overrides Function ToString() As String
      Return $"Dim={DimensionMulti.ToString}, {GainInfos.GainInfo.ToString}"
    End Function
#End Region

#Region "SetTotals()"
    ''' <summary>
    ''' Id starts at 1, and each subproject result gets a new IdHelper built from it, so subproject
    ''' numbering does not continue from the helper used for the overall result.
    ''' </summary>
    Public Sub SetTotals()
      Dim Id As Integer = 1
      Dim iHandler As IdHelper = New IdHelper(Id)

      RenumberTotals(iHandler)

      'alle SubProjects nummerieren
      For Each SP As SubProject In SubProjects
        iHandler = New IdHelper(Id)
        SP.Result.RenumberTotals(iHandler)
      Next

    End Sub
#End Region

  End Class
End Namespace
