' Holds the numeric totals of an optimization result and the items that tie result entries back to
' their source data. Summaries keeps two groups of Double totals: one for the two-dimensional case
' (areas and cutting length) and one for the one-dimensional case (heights and cutting width).
' TotalItemLst wraps arbitrary objects in TotalItem entries that carry per-subproject and
' per-project ids, and the generic TotalItem(Of T) gives typed access to the same stored object.
' UsedItem and its UsedBlanc and UsedCut subclasses record a source id and a count. Resolving them
' to source objects needs the owning Result, and that Result's own owner, to be set first.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects

Namespace Base
  <Serializable()>
  Public Class Summaries
    Inherits ObjectBase
    Implements ISummaries

    ''' <summary>
    ''' Totals for the two-dimensional case. Each backing field is written only through its
    ''' property's SetValue call within this class.
    ''' </summary>
    Private _SumDim2AreaBlancs As Double
    Private _SumDim2CalcAreaBlancs As Double
    Private _SumDim2AreaPacked As Double
    Private _SumDim2AreaWaste As Double
    Private _SumDim2AreaRestAll As Double
    Private _SumDim2AreaRestAccordingParameters As Double
    Private _SumDim2AreaCutting As Double
    Private _SumDim2CuttingLength As Double

    ''' <summary>
    ''' Totals for the one-dimensional case, kept as heights and a cutting width rather than areas.
    ''' </summary>
    Private _SumDim1HeightBlancs As Double
    Private _SumDim1CalcHeightBlancs As Double
    Private _SumDim1HeightPacked As Double
    Private _SumDim1HeightRestAll As Double
    Private _SumDim1HeightRestAccordingParameters As Double
    Private _SumDim1HeightWaste As Double
    Private _SumDim1CuttingWidth As Double

    Public Property SumDim2AreaBlancs() As Double Implements ISummaries.SumDim2AreaBlancs
      Get
        Return _SumDim2AreaBlancs
      End Get
      Set(ByVal Value As Double)
        ' Every setter in this class passes its backing field ByRef, together with the property's
        ' name as a string, to the inherited SetValue. Keep that string in step with the property
        ' name when renaming.
        Me.SetValue(_SumDim2AreaBlancs, Value, "SumDim2AreaBlancs")
      End Set
    End Property
    Public Property SumDim2CalcAreaBlancs() As Double Implements ISummaries.SumDim2CalcAreaBlancs
      Get
        Return _SumDim2CalcAreaBlancs
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim2CalcAreaBlancs, Value, "SumDim2CalcAreaBlancs")
      End Set
    End Property
    Public Property SumDim2AreaPacked() As Double Implements ISummaries.SumDim2AreaPacked
      Get
        Return _SumDim2AreaPacked
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim2AreaPacked, Value, "SumDim2AreaPacked")
      End Set
    End Property
    Public Property SumDim2AreaWaste() As Double Implements ISummaries.SumDim2AreaWaste
      Get
        Return _SumDim2AreaWaste
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim2AreaWaste, Value, "SumDim2AreaWaste")
      End Set
    End Property
    Public Property SumDim2AreaRestAll() As Double Implements ISummaries.SumDim2AreaRestAll
      Get
        Return _SumDim2AreaRestAll
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim2AreaRestAll, Value, "SumDim2AreaRestAll")
      End Set
    End Property
    Public Property SumDim2AreaRestAccordingParameters() As Double Implements ISummaries.SumDim2AreaRestAccordingParameters
      Get
        Return _SumDim2AreaRestAccordingParameters
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim2AreaRestAccordingParameters, Value, "SumDim2AreaRestAccordingParameters")
      End Set
    End Property
    Public Property SumDim2AreaCutting() As Double Implements ISummaries.SumDim2AreaCutting
      Get
        Return _SumDim2AreaCutting
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim2AreaCutting, Value, "SumDim2AreaCutting")
      End Set
    End Property
    Public Property SumDim2CuttingLength() As Double Implements ISummaries.SumDim2CuttingLength
      Get
        Return _SumDim2CuttingLength
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim2CuttingLength, Value, "SumDim2CuttingLength")
      End Set
    End Property

    Public Property SumDim1HeightBlancs() As Double Implements ISummaries.SumDim1HeightBlancs
      Get
        Return _SumDim1HeightBlancs
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim1HeightBlancs, Value, "SumDim1HeightBlancs")
      End Set
    End Property
    Public Property SumDim1CalcHeightBlancs() As Double Implements ISummaries.SumDim1CalcHeightBlancs
      Get
        Return _SumDim1CalcHeightBlancs
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim1CalcHeightBlancs, Value, "SumDim1CalcHeightBlancs")
      End Set
    End Property
    Public Property SumDim1HeightPacked() As Double Implements ISummaries.SumDim1HeightPacked
      Get
        Return _SumDim1HeightPacked
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim1HeightPacked, Value, "SumDim1HeightPacked")
      End Set
    End Property
    Public Property SumDim1HeightRestAll() As Double Implements ISummaries.SumDim1HeightRestAll
      Get
        Return _SumDim1HeightRestAll
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim1HeightRestAll, Value, "SumDim1HeightRestAll")
      End Set
    End Property
    Public Property SumDim1HeightRestAccordingParameters() As Double Implements ISummaries.SumDim1HeightRestAccordingParameters
      Get
        Return _SumDim1HeightRestAccordingParameters
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim1HeightRestAccordingParameters, Value, "SumDim1HeightRestAccordingParameters")
      End Set
    End Property
    Public Property SumDim1HeightWaste() As Double Implements ISummaries.SumDim1HeightWaste
      Get
        Return _SumDim1HeightWaste
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim1HeightWaste, Value, "SumDim1HeightWaste")
      End Set
    End Property
    Public Property SumDim1CuttingWidth() As Double Implements ISummaries.SumDim1CuttingWidth
      Get
        Return _SumDim1CuttingWidth
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_SumDim1CuttingWidth, Value, "SumDim1CuttingWidth")
      End Set
    End Property

    ''' <summary>
    ''' Returns an empty string, so wherever this object is shown through ToString it renders as
    ''' blank text.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return ""
    End Function

  End Class

  ''' <summary>
  ''' List of TotalItem(Of T) wrappers. Callers add raw T values and the list creates the wrappers,
  ''' whose ids start unset.
  ''' </summary>
  <TypeConverter(GetType(DorraLor.TypeConverter.UniversalCollectionTypeConverter))>
  Public Class TotalItemLst(Of T)
    Inherits List(Of TotalItem(Of T))

    Public Sub AddItem(ByVal Item As T)
      ' The TotalItem(Of T) constructor runs the base constructor first. IdInSubProject and
      ' IdInProject therefore begin as Co.NotSetInt until assigned elsewhere.
      Dim NewItem As New TotalItem(Of T)(Item)
      Add(NewItem)
    End Sub

    Public Sub AddItemRange(ByVal Items As IEnumerable(Of T))
      ' Adds items in enumeration order. An empty sequence adds nothing, while a Nothing sequence
      ' makes For Each throw NullReferenceException.
      For Each Item As T In Items
        AddItem(Item)
      Next
    End Sub
  End Class

  ''' <summary>
  ''' Non-generic base that stores the payload as Object; the generic subclass only casts it.
  ''' </summary>
  <TypeConverter(GetType(ExpandableObjectConverter))>
  Public Class TotalItem
    ''' <summary>
    ''' Both ids start as Co.NotSetInt, matching their DefaultValue attributes.
    ''' </summary>
    Public Sub New()
      IdInSubProject = Co.NotSetInt
      IdInProject = Co.NotSetInt
    End Sub

    ''' <summary>
    ''' Excluded from XML and JSON serialization. After loading through either format, it holds
    ''' Co.NotSetInt from the constructor until assigned again.
    ''' </summary>
    <DefaultValue(Co.NotSetInt)>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <DisplayAttribute(Name:="IdInSubProject", ShortName:="Id Sub\nPro", Description:="die eindeutige Kennung des Objektes in Bezug auf alle einzelnen Objekte im optimierten Projekt (wenn ein Packmuster 5x vorkommt, werden 5 Ids vergeben")>
    <Attributes.VarInfoAttribute("IdSubPro", TypFormatEnum.Ganzzahl)>
    Public Property IdInSubProject() As Integer
    <DefaultValue(Co.NotSetInt)>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <DisplayAttribute(Name:="IdInProject", ShortName:="Id\nTotal", Description:="die eindeutige Kennung des Objektes in Bezug auf alle einzelnen Objekte im Gesamtprojekt (wenn ein Packmuster 5x vorkommt, werden 5 Ids vergeben")>
    <Attributes.VarInfoAttribute("IdPro", TypFormatEnum.Ganzzahl)>
    Public Property IdInProject() As Integer
    Public Property Item() As Object

    ''' <summary>
    ''' Gives IdInSubProject, IdInProject and MyBase.ToString() joined by slashes. The base here is
    ''' Object, so the last part is the runtime type name; for example, ids 3 and 17 give "3/17/"
    ''' followed by that name.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return String.Format("{0}/{1}/{2}", IdInSubProject, IdInProject, MyBase.ToString())
    End Function
  End Class

  ''' <summary>
  ''' Typed view over TotalItem. The value still lives in the base Object property, so both Item
  ''' properties read the same object.
  ''' </summary>
  Public Class TotalItem(Of T)
    Inherits TotalItem

    Public Sub New(ByVal Item As T)
      Me.Item = Item
    End Sub

    ''' <summary>
    ''' Shadows rather than overrides, so which Item is used depends on the static type of the
    ''' reference. The getter's CType throws InvalidCastException if the base property holds a value
    ''' that is not a T.
    ''' </summary>
    Public Shadows Property Item() As T
      Get
        Return CType(MyBase.Item, T)
      End Get
      Set
        MyBase.Item = Value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Records how many times a source entry, identified by SourceItemId, is used. An instance can be
  ''' owned by a Result and a SubResult at the same time, each kept in its own field.
  ''' </summary>
  <Serializable()>
  Public Class UsedItem
    Inherits ObjectBase
    Implements IUsedItem, Interfaces.IOwner(Of OptiObjects.Result), Interfaces.IOwner(Of OptiObjects.SubResult)

    Private _SourceItemId As Integer
    Private _Count As Integer

    Public Property SourceItemId() As Integer Implements IUsedItem.SourceItemId
      Get
        Return _SourceItemId
      End Get
      Set(ByVal Value As Integer)
        Me.SetValue(_SourceItemId, Value, "SourceItemId")
      End Set
    End Property

    Public Property Count() As Integer Implements IUsedItem.Count
      Get
        Return _Count
      End Get
      Set(ByVal Value As Integer)
        Me.SetValue(_Count, Value, "Count")
      End Set
    End Property

    ''' <summary>
    ''' The owner back-references are NonSerialized. After binary deserialization both are Nothing
    ''' until SetOwner or SetOwnerSubResult is called again.
    ''' </summary>
    <NonSerialized>
    Private _OwnerResult As OptiObjects.Result
    <NonSerialized>
    Private _OwnerSubResult As OptiObjects.SubResult

    ''' <summary>
    ''' For example, Count 4 and SourceItemId 12 give "4 x SourceId=12".
    ''' </summary>
    Public Overrides Function ToString() As String
      Return String.Format("{0} x SourceId={1}", Count, SourceItemId)
    End Function

    ''' <summary>
    ''' Kept out of XML and JSON output, so the back-reference to the Result is not written.
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As OptiObjects.Result Implements Interfaces.IOwner(Of OptiObjects.Result).Owner
      Get
        Return _OwnerResult
      End Get
    End Property

    Public Sub SetOwner(ByVal OwnerResult As OptiObjects.Result) Implements Interfaces.IOwner(Of OptiObjects.Result).SetOwner
      _OwnerResult = OwnerResult
    End Sub

    ''' <summary>
    ''' The SubResult owner can be read only through the IOwner(Of SubResult) interface, because
    ''' this implementation is Private.
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Private ReadOnly Property Owner_SubResult As OptiObjects.SubResult Implements Interfaces.IOwner(Of OptiObjects.SubResult).Owner
      Get
        Return _OwnerSubResult
      End Get
    End Property

    Public Sub SetOwnerSubResult(ByVal Owner As OptiObjects.SubResult)
      _OwnerSubResult = Owner
    End Sub

    ''' <summary>
    ''' Explicit interface implementation that forwards to the public SetOwnerSubResult.
    ''' </summary>
    Private Sub SetOwner(ByVal Owner As OptiObjects.SubResult) Implements Interfaces.IOwner(Of OptiObjects.SubResult).SetOwner
      Me.SetOwnerSubResult(Owner)
    End Sub

    ''' <summary>
    ''' Walks from the Result owner to that Result's own Owner and takes its Source. The SubResult
    ''' owner is not consulted, and Nothing comes back when either link is missing.
    ''' </summary>
    Public Function GetOwnerSource() As OptiObjects.SourceBase
      If Owner Is Nothing Then Return Owner?.Owner?.Source
      Return Owner?.Owner?.Source
    End Function
  End Class

  ''' <summary>
  ''' Collection type for UsedBlanc entries.
  ''' </summary>
  <Serializable>
  Public Class UsedBlancLst
    Inherits CollectionBase(Of UsedBlanc)
  End Class

  ''' <summary>
  ''' Resolves SourceItemId against the Blancs of the source found by GetOwnerSource.
  ''' </summary>
  <Serializable()>
  Public Class UsedBlanc
    Inherits UsedItem
    Implements IUsedBlanc

    Public ReadOnly Property SourceBlanc() As OptiObjects.SourceBlanc
      Get
        ' Returns Nothing when the owner chain yields no source. Otherwise the match is cast to
        ' the concrete SourceBlanc type.
        Return CType(GetSourceBlancById(GetOwnerSource()?.Blancs), OptiObjects.SourceBlanc)
      End Get
    End Property

    Private Function GetSourceBlancById(SourceBlancs As IEnumerable(Of ISourceBlanc)) As ISourceBlanc Implements IUsedBlanc.GetSourceBlancById
      If SourceBlancs Is Nothing Then Return Nothing
      ' First returns the earliest entry whose Id equals SourceItemId. It throws
      ' InvalidOperationException when nothing matches, including on an empty list.
      Return SourceBlancs.First(Function(x) x.Id = SourceItemId)
    End Function
  End Class

  ''' <summary>
  ''' Collection type for UsedCut entries.
  ''' </summary>
  <Serializable>
  Public Class UsedCutLst
    Inherits CollectionBase(Of UsedCut)
  End Class

  ''' <summary>
  ''' Resolves SourceItemId against the Cuts of the source found by GetOwnerSource.
  ''' </summary>
  <Serializable()>
  Public Class UsedCut
    Inherits UsedItem
    Implements IUsedCut

    Public ReadOnly Property SourceCut() As OptiObjects.SourceCut
      Get
        ' Returns Nothing when the owner chain yields no source; otherwise the match is cast to
        ' SourceCut.
        Return CType(GetSourceCutById(GetOwnerSource()?.Cuts), OptiObjects.SourceCut)
      End Get
    End Property

    Public Function GetSourceCutById(SourceCuts As IEnumerable(Of ISourceCut)) As ISourceCut Implements IUsedCut.GetSourceCutById
      If SourceCuts Is Nothing Then Return Nothing
      ' Same lookup rule as for blancs: the first Id match wins, and no match throws
      ' InvalidOperationException.
      Return SourceCuts.First(Function(x) x.Id = SourceItemId)
    End Function
  End Class

End Namespace
