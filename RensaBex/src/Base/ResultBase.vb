' Holds the outcome of a calculation: statistics, timing data, summaries, packages, and the used
' and unused blanks and cuts. Each of these is created empty on first read, so its getter never
' returns Nothing. Each public property is mirrored by a private one that implements IResultBase
' with the interface type and casts back to the concrete type on assignment. PackagesTotal expands
' Packages into one entry per counted copy, and CutPositionsTotal builds on it. RenumberTotals
' walks both totals to hand out new ids through an IdHelper, and both totals are cached and kept
' out of serialization.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.OptiObjects
Imports IOParent = IOptiObjects.IResultBase

Namespace Base

  ''' <summary>
  ''' Basisklasse für Result
  ''' </summary>
  <Serializable>
  Public Class ResultBase
    Inherits IdTag
    Implements IOParent


#Region "Properties"
#Region "Database"
    Private _SourceId As Integer
    Public Property SourceId As Integer Implements IOParent.SourceId
      Get
        Return _SourceId
      End Get
      Set
        ' Writes go through SetValue rather than direct assignment, as every setter in this class
        ' does.
        SetValue(_SourceId, Value)
      End Set
    End Property
#End Region

    Private _Statistics As Statistics
    ''' <summary>
    ''' Statistik
    ''' </summary>
    Public Property Statistics As Statistics
      Get
        ' If the field is Nothing, a new empty Statistics is created on read and kept, so callers
        ' can chain members without a null check; the same pattern repeats for every property
        ' below.
        If _Statistics Is Nothing Then _Statistics = New Statistics
        Return _Statistics
      End Get
      Set
        SetValue(_Statistics, Value)
      End Set
    End Property
    ''' <summary>
    ''' Private, so it is reachable only through IResultBase. The setter's DirectCast throws
    ''' InvalidCastException for an IStatistics that is not a Statistics, while Nothing passes
    ''' through unchanged.
    ''' </summary>
    Private Property XStatistics As IStatistics Implements IOParent.Statistics
      Get
        Return Statistics
      End Get
      Set
        Statistics = DirectCast(Value, Statistics)
      End Set
    End Property

    Private _CalcTimeInfo As CalcTimeInfo
    ''' <summary>
    ''' Zeitdaten zur Berechnung
    ''' </summary>
    Public Property CalcTimeInfo As CalcTimeInfo
      Get
        If _CalcTimeInfo Is Nothing Then _CalcTimeInfo = New CalcTimeInfo
        Return _CalcTimeInfo
      End Get
      Set
        SetValue(_CalcTimeInfo, Value)
      End Set
    End Property
    ''' <summary>
    ''' Same bridge for timing data; only a CalcTimeInfo instance can be assigned through the
    ''' interface.
    ''' </summary>
    Private Property XCalcTimeInfo As ICalcTimeInfo Implements IOParent.CalcTimeInfo
      Get
        Return CalcTimeInfo
      End Get
      Set
        CalcTimeInfo = DirectCast(Value, CalcTimeInfo)
      End Set
    End Property

    Private _Summaries As Summaries
    Public Property Summaries As Summaries
      Get
        If _Summaries Is Nothing Then _Summaries = New Summaries
        Return _Summaries
      End Get
      Set
        SetValue(_Summaries, Value)
      End Set
    End Property
    ''' <summary>
    ''' Same bridge for summaries; only a Summaries instance can be assigned through the interface.
    ''' </summary>
    Private Property XSummaries As ISummaries Implements IOParent.Summaries
      Get
        Return Summaries
      End Get
      Set
        Summaries = DirectCast(Value, Summaries)
      End Set
    End Property

    Private _Packages As PackageLst
    ''' <summary>
    ''' alle verpackten Zuschnitte bzw. Teile
    ''' </summary>
    Public Property Packages As PackageLst
      Get
        If _Packages Is Nothing Then _Packages = New PackageLst
        Return _Packages
      End Get
      Set
        SetValue(_Packages, Value)
      End Set
    End Property
    ''' <summary>
    ''' Exposes the concrete list as IEnumerable(Of IPackage); assigning any other enumerable
    ''' through the interface fails in the DirectCast.
    ''' </summary>
    Private Property XPackages As IEnumerable(Of IPackage) Implements IOParent.Packages
      Get
        Return Packages
      End Get
      Set
        Packages = DirectCast(Value, PackageLst)
      End Set
    End Property

    Private _UsedBlancs As UsedBlancLst
    Public Property UsedBlancs As UsedBlancLst
      Get
        If _UsedBlancs Is Nothing Then _UsedBlancs = New UsedBlancLst
        Return _UsedBlancs
      End Get
      Set
        SetValue(_UsedBlancs, Value)
      End Set
    End Property
    Private Property XUsedBlancs As IEnumerable(Of IUsedBlanc) Implements IOParent.UsedBlancs
      Get
        Return UsedBlancs
      End Get
      Set
        UsedBlancs = DirectCast(Value, UsedBlancLst)
      End Set
    End Property

    ''' <summary>
    ''' Uses the same list type as UsedBlancs but a separate field, so each list is lazily created
    ''' on its own.
    ''' </summary>
    Private _NotUsedBlancs As UsedBlancLst
    Public Property NotUsedBlancs As UsedBlancLst
      Get
        If _NotUsedBlancs Is Nothing Then _NotUsedBlancs = New UsedBlancLst
        Return _NotUsedBlancs
      End Get
      Set
        SetValue(_NotUsedBlancs, Value)
      End Set
    End Property
    Private Property XNotUsedBlancs As IEnumerable(Of IUsedBlanc) Implements IOParent.NotUsedBlancs
      Get
        Return NotUsedBlancs
      End Get
      Set
        NotUsedBlancs = DirectCast(Value, UsedBlancLst)
      End Set
    End Property

    Private _UsedCuts As UsedCutLst
    Public Property UsedCuts As UsedCutLst
      Get
        If _UsedCuts Is Nothing Then _UsedCuts = New UsedCutLst
        Return _UsedCuts
      End Get
      Set
        SetValue(_UsedCuts, Value)
      End Set
    End Property
    Private Property XUsedCuts As IEnumerable(Of IUsedCut) Implements IOParent.UsedCuts
      Get
        Return UsedCuts
      End Get
      Set
        UsedCuts = DirectCast(Value, UsedCutLst)
      End Set
    End Property

    ''' <summary>
    ''' Unused cuts mirror NotUsedBlancs: the same list type as UsedCuts in a separate, lazily
    ''' created field.
    ''' </summary>
    Private _NotUsedCuts As UsedCutLst
    Public Property NotUsedCuts As UsedCutLst
      Get
        If _NotUsedCuts Is Nothing Then _NotUsedCuts = New UsedCutLst
        Return _NotUsedCuts
      End Get
      Set
        SetValue(_NotUsedCuts, Value)
      End Set
    End Property
    Private Property XNotUsedCuts As IEnumerable(Of IUsedCut) Implements IOParent.NotUsedCuts
      Get
        Return NotUsedCuts
      End Get
      Set
        NotUsedCuts = DirectCast(Value, UsedCutLst)
      End Set
    End Property

    ''' <summary>
    ''' Gives every expanded package entry and then every expanded cut position a new id from the
    ''' shared IdHelper. Packages are done first, so the helper's package and position sequences are
    ''' drawn in that order.
    ''' </summary>
    Friend Sub RenumberTotals(IdHelper As Helpers.IdHelper)
      ' This is an exact runtime type comparison: only an object whose type is exactly Result
      ' takes the project branch. Any other type, including a class derived from Result, renumbers
      ' the sub-project ids instead.
      Dim IsResult = Me.GetType Is GetType(Result)
      If IsResult Then
        'this is in Resul
        For Each pack In PackagesTotal
          Dim IDOld = pack.IdInProject
          ' The old id is passed in through a local variable, and whatever value that local holds
          ' after the call is written back to the entry.
          IdHelper.SetIdPackage(IDOld)
          pack.IdInProject = IDOld
        Next
        For Each cp In CutPositionsTotal
          Dim IDOld = cp.IdInProject
          IdHelper.SetIdResultPosition(IDOld)
          cp.IdInProject = IDOld
        Next
      Else
        'in sub 
        For Each pack In PackagesTotal
          Dim IDOld = pack.IdInSubProject
          IdHelper.SetIdPackage(IDOld)
          pack.IdInSubProject = IDOld
        Next
        For Each cp In CutPositionsTotal
          Dim IDOld = cp.IdInSubProject
          IdHelper.SetIdResultPosition(IDOld)
          cp.IdInSubProject = IDOld
        Next
      End If
    End Sub


    ''' <summary>
    ''' Cache for the expanded list. It is NonSerialized, so a deserialized object rebuilds the list
    ''' from Packages on first read.
    ''' </summary>
    <NonSerialized>
    Private _PackagesTotal As TotalItemLst(Of Package)
    ''' <summary>
    ''' Aufstellung aller gepackten Zuschnittpositionen einzeln, 
    ''' unabhängig von der Menge 
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <ComponentModel.Description("alle Packmuster einzeln im Projekt")>
    Public ReadOnly Property PackagesTotal As TotalItemLst(Of Package)
      Get
        ' The list is built only once; nothing in this class resets it, so later changes to
        ' Packages or to a package's Count do not show here.
        If _PackagesTotal Is Nothing Then
          _PackagesTotal = New TotalItemLst(Of Package)
          For Each pack In Packages
            ' A package is added once per unit of Count, and a Count of 0 or less adds nothing.
            ' For example, two packages with counts 2 and 3 yield 5 entries, the first package
            ' appearing twice.
            For i As Integer = 1 To pack.Count
              _PackagesTotal.AddItem(pack)
            Next
          Next
        End If
        Return _PackagesTotal
      End Get
    End Property


    ''' <summary>
    ''' Cache for the flattened cut positions. It is not serialized and is built on the first read,
    ''' like PackagesTotal.
    ''' </summary>
    <NonSerialized>
    Private _CutPositionsTotal As TotalItemLst(Of ResultPosition)
    ''' <summary>
    ''' Aufstellung aller gepackten Zuschnittpositionen einzeln, 
    ''' unabhängig von der Menge 
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <ComponentModel.Description("alle gepackten Zuschnittpositionen einzeln im Projekt")>
    Public ReadOnly Property CutPositionsTotal As TotalItemLst(Of ResultPosition)
      Get
        If _CutPositionsTotal Is Nothing Then
          _CutPositionsTotal = New TotalItemLst(Of ResultPosition)
          ' Reading this also builds PackagesTotal if needed. Each package entry contributes the
          ' cut positions of its item, so a package with Count 3 whose pattern holds 4 cut
          ' positions adds 12 entries.
          For Each pack In PackagesTotal
            For Each cp In pack.Item.CutPositionsTotal
              ' The wrapped item is added, not the wrapper entry from the package's own total, so
              ' each entry here gets its own slot for the ids RenumberTotals assigns.
              _CutPositionsTotal.AddItem(cp.Item)
            Next
          Next
        End If
        Return _CutPositionsTotal
      End Get
    End Property
#End Region

  End Class

  ''' <summary>
  ''' Für die Rückgabe der statistischen Daten
  ''' </summary>
  <Serializable>
  Public Class Statistics
    Inherits ObjectBase
    Implements IStatistics

    ''' <summary>
    ''' Bei CutWizard die Anzahl Iterierungen
    ''' </summary>
    Private _Iterations As Integer
    ''' <summary>
    ''' Starts at 0 and is written through SetValue like the result's properties.
    ''' </summary>
    Public Property Iterations As Integer Implements IStatistics.Iterations
      Get
        Return _Iterations
      End Get
      Set
        SetValue(_Iterations, Value)
      End Set
    End Property


  End Class


End Namespace
