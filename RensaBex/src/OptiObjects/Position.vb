' Defines the geometry and container objects of an optimization project. Position stores a
' rectangle as Left, Top, Width and Height, with Top as the upper edge, so Bottom is Top minus
' Height. From these it derives side lines, corner points and a drawing rectangle. A separate set
' of rounded, scaled coordinates is filled by Set_Scaled and used whenever a caller asks for
' scaled points. Protectors holds one text per side and can be indexed by side. SourceBase creates
' its blanc and cut lists and parameters on demand, while Project links a Source and a Result and
' SetOwners wires both back to it before computing the result totals.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Drawing
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports DorraLor.En
Imports DorraLor.Extensions
Imports RensaBex.Attributes
Imports RensaBex.Helpers

Namespace OptiObjects
  <VarInfoClass("PO")>
  <Serializable>
  Public Class Position
    Inherits Base.IdTag
    Implements IPosition

    ''' <summary>
    ''' Coordinates in unscaled units. Top is the upper edge and Height extends downward from it, as
    ''' Bottom shows.
    ''' </summary>
    Private _Top As Double
    Private _Height As Double
    Private _Left As Double
    Private _Width As Double

    'Zwei Dimensionale Angaben
    Public Property Top() As Double Implements IPosition.Top
      Get
        Return _Top
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_Top, Value, "Top")
      End Set
    End Property
    <VarInfoAttribute("HO", TypFormatEnum.Laenge)>
    Public Property Height() As Double Implements IPosition.Height
      Get
        Return _Height
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_Height, Value, "Height")
      End Set
    End Property

    'Eine Dimensionale Angaben
    Public Property Left() As Double Implements IPosition.Left
      Get
        Return _Left
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_Left, Value, "Left")
      End Set
    End Property
    <VarInfoAttribute("BR", TypFormatEnum.Laenge)>
    Public Property Width() As Double Implements IPosition.Width
      Get
        Return _Width
      End Get
      Set(ByVal Value As Double)
        Me.SetValue(_Width, Value, "Width")
      End Set
    End Property

    <DisplayAttribute(Name:="Rechts")>
    <VarInfoAttribute("RE", TypFormatEnum.Laenge)>
    <OptiInfoAttribute(TypDimensionOnly:=TypDimensionEnum.Dim1)>
    Public ReadOnly Property Right() As Double
      Get
        ' For example, Left 10 and Width 40 give Right 50.
        Return Left + Width
      End Get
    End Property

    <DisplayAttribute(Name:="Unten")>
    <VarInfoAttribute("UN", TypFormatEnum.Laenge)>
    Public ReadOnly Property Bottom() As Double
      Get
        ' Height is subtracted from Top; for example, Top 100 and Height 30 give Bottom 70.
        Return Top - Height
      End Get
    End Property

    Public Overrides Function ToString() As String
      Return String.Format("{0} - LTWH: {1}, {2}, {3}, {4}", MyBase.ToString(), Left, Top, Width, Height)
    End Function

    ''' <summary>
    ''' MemberwiseClone is shallow. Value fields, including the scaled ones, are copied, and any
    ''' reference-type fields end up shared with the original.
    ''' </summary>
    Public Function Clone() As Position
      Return CType(MyBase.MemberwiseClone(), Position)
    End Function

    Function GetRectangle() As RectangleF
      ' Uses Bottom as the rectangle's Y, so the RectangleF spans Bottom to Bottom + Height, which
      ' is Top. The Double values are narrowed to Single.
      Return New RectangleF(CSng(Left), CSng(Bottom), CSng(Width), CSng(Height))
    End Function

    Function GetPosition(ByVal Position As DorraLor.En.ContentAlignment) As PointF
      ' Delegates to the GetPosition extension on the unscaled rectangle; scaled values play no
      ' part here.
      Return GetRectangle().GetPosition(Position)
    End Function

    ''' <summary>
    ''' The scaled copies are NonSerialized and also hidden from XML and JSON. They hold 0 after
    ''' loading until Set_Scaled runs again.
    ''' </summary>
    <NonSerialized>
    Private _Left_Scaled As Double
    <NonSerialized>
    Private _Top_Scaled As Double
    <NonSerialized>
    Private _Width_Scaled As Double
    <NonSerialized>
    Private _Height_Scaled As Double

    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <Browsable(False)>
    Public Property Left_Scaled() As Double
      Get
        Return _Left_Scaled
      End Get
      Set(ByVal Value As Double)
        ' Every scaled setter rounds through Round_Std. Bottom_Scaled and Right_Scaled are
        ' therefore built from already rounded values.
        _Left_Scaled = Round_Std(Value)
      End Set
    End Property
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <Browsable(False)>
    Public Property Top_Scaled() As Double
      Get
        Return _Top_Scaled
      End Get
      Set(ByVal Value As Double)
        _Top_Scaled = Round_Std(Value)
      End Set
    End Property
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <Browsable(False)>
    Public Property Width_Scaled() As Double
      Get
        Return _Width_Scaled
      End Get
      Set(ByVal Value As Double)
        _Width_Scaled = Round_Std(Value)
      End Set
    End Property
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <Browsable(False)>
    Public Property Height_Scaled() As Double
      Get
        Return _Height_Scaled
      End Get
      Set(ByVal Value As Double)
        _Height_Scaled = Round_Std(Value)
      End Set
    End Property
    <Browsable(False)>
    Public ReadOnly Property Bottom_Scaled() As Double
      Get
        ' Computed from the rounded fields and not rounded again.
        Return _Top_Scaled - _Height_Scaled
      End Get
    End Property
    <Browsable(False)>
    Public ReadOnly Property Right_Scaled() As Double
      Get
        Return _Left_Scaled + _Width_Scaled
      End Get
    End Property

    ''' <summary>
    ''' Scales Left and Width by Scale_X, and Top and Height by Scale_Y. For example, Left 10, Width
    ''' 40 and Scale_X 2 store Round_Std(20) and Round_Std(80). Run this before any call with Scaled
    ''' True, otherwise those calls see 0 or earlier values.
    ''' </summary>
    Sub Set_Scaled(ByVal Scale_X As Double, ByVal Scale_Y As Double)
      Me.Left_Scaled = Me.Left * Scale_X
      Me.Top_Scaled = Me.Top * Scale_Y
      Me.Width_Scaled = Me.Width * Scale_X
      Me.Height_Scaled = Me.Height * Scale_Y
    End Sub

    ''' <summary>
    ''' Left and Right sides run from bottom to top, and Top and Bottom sides run from left to
    ''' right. Any other side returns Nothing, which callers must check.
    ''' </summary>
    Function GetLine(ByVal Side As SideEnum, ByVal Scaled As Boolean) As CLine
      Dim L As New CLine
      Select Case Side
        Case SideEnum.Left
          L.Init(Get_PointF(Edge.BottomLeft, Scaled), Get_PointF(Edge.TopLeft, Scaled))
        Case (SideEnum.Top)
          L.Init(Get_PointF(Edge.TopLeft, Scaled), Get_PointF(Edge.TopRight, Scaled))
        Case (SideEnum.Right)
          L.Init(Get_PointF(Edge.BottomRight, Scaled), Get_PointF(Edge.TopRight, Scaled))
        Case (SideEnum.Bottom)
          L.Init(Get_PointF(Edge.BottomLeft, Scaled), Get_PointF(Edge.BottomRight, Scaled))
        Case Else
          L = Nothing
      End Select
      Return L
    End Function

    Function Get_SizeF() As SizeF
      Return New SizeF(CSng(Width), CSng(Height))
    End Function

    ''' <summary>
    ''' When Scaled is True the rounded scaled fields are used, otherwise the raw ones. An edge
    ''' outside the four corners yields (-1, -1) instead of throwing.
    ''' </summary>
    Function Get_PointF(ByVal Edge As Edge, ByVal Scaled As Boolean) As PointF
      Dim P As PointF
      If Scaled Then
        Select Case Edge
          Case Edge.TopLeft
            P = New PointF(Si(Left_Scaled), Si(Top_Scaled))
          Case Edge.TopRight
            P = New PointF(Si(Right_Scaled), Si(Top_Scaled))
          Case (Edge.BottomLeft)
            P = New PointF(Si(Left_Scaled), Si(Bottom_Scaled))
          Case (Edge.BottomRight)
            P = New PointF(Si(Right_Scaled), Si(Bottom_Scaled))
          Case Else
            P = New PointF(-1, -1)
        End Select
      Else
        Select Case Edge
          Case Edge.TopLeft
            P = New PointF(Si(Left), Si(Top))
          Case Edge.TopRight
            P = New PointF(Si(Right), Si(Top))
          Case Edge.BottomLeft
            P = New PointF(Si(Left), Si(Bottom))
          Case Edge.BottomRight
            P = New PointF(Si(Right), Si(Bottom))
          Case Else
            P = New PointF(-1, -1)
        End Select
      End If
      Return P
    End Function

    <Browsable(False)>
    ReadOnly Property Pcenter() As PointF
      Get
        ' Measures the centre upward from Bottom: Left 10, Width 40, Top 100 and Height 30 give
        ' (30, 85) before the Si conversion.
        Return New PointF(Si(Left + Width / 2), Si(Bottom + Height / 2))
      End Get
    End Property
  End Class

  <Serializable()>
  Public Class ProjectBase
    Inherits Base.IdTag
  End Class

  ''' <summary>
  ''' One text per rectangle side; an empty string means nothing is set for that side.
  ''' </summary>
  <Serializable()>
  <VarInfoClass("PROT")>
  Public Class Protectors
    Inherits Base.ObjectBase

    Private _Top As String
    Private _Left As String
    Private _Right As String
    Private _Bottom As String

    <DefaultValue("")>
    <DisplayAttribute(Name:="Oben")>
    <VarInfoAttribute("OB", TypFormatEnum.Text)>
    Public Property Top() As String
      Get
        Return _Top
      End Get
      Set(ByVal Value As String)
        Me.SetValue(_Top, Value, "Top")
      End Set
    End Property
    <DefaultValue("")>
    <DisplayAttribute(Name:="Links")>
    <VarInfoAttribute("LI", TypFormatEnum.Text)>
    Public Property Left() As String
      Get
        Return _Left
      End Get
      Set(ByVal Value As String)
        Me.SetValue(_Left, Value, "Left")
      End Set
    End Property
    <DefaultValue("")>
    <DisplayAttribute(Name:="Rechts")>
    <VarInfoAttribute("RE", TypFormatEnum.Text)>
    Public Property Right() As String
      Get
        Return _Right
      End Get
      Set(ByVal Value As String)
        Me.SetValue(_Right, Value, "Right")
      End Set
    End Property
    <DefaultValue("")>
    <DisplayAttribute(Name:="Unten")>
    <VarInfoAttribute("UN", TypFormatEnum.Text)>
    Public Property Bottom() As String
      Get
        Return _Bottom
      End Get
      Set(ByVal Value As String)
        Me.SetValue(_Bottom, Value, "Bottom")
      End Set
    End Property

    ''' <summary>
    ''' Collects the non-empty sides in the fixed order li, ob, re, un. When all four are empty it
    ''' returns "-" instead of an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
      Dim C As String = ""
      Dazu(C, "li", Left)
      Dazu(C, "ob", Top)
      Dazu(C, "re", Right)
      Dazu(C, "un", Bottom)
      If C = "" Then C = "-"
      Return C
    End Function

    Private Sub Dazu(ByRef Value As String, ByVal Was As String, ByVal Wert As String)
      ' Empty values are skipped. Otherwise Was and Wert joined by a dash are passed, with ", ",
      ' to the ThRef extension on the accumulated text.
      If Wert <> "" Then Value.ThRef(String.Format("{0}-{1}", Was, Wert), ", ")
    End Sub

    ''' <summary>
    ''' Default property, so a Protectors instance can be indexed directly by SideEnum. Any side
    ''' outside the four returns an empty string.
    ''' </summary>
    Default ReadOnly Property GetProtectorForSide(ByVal Side As SideEnum) As String
      Get
        Select Case Side
          Case SideEnum.Left
            Return Left
          Case SideEnum.Top
            Return Top
          Case SideEnum.Right
            Return Right
          Case SideEnum.Bottom
            Return Bottom
        End Select
        Return ""
      End Get
    End Property
  End Class

  ''' <summary>
  ''' Holds the blanc and cut lists and the parameters. Each getter replaces Nothing with a new
  ''' empty instance when read, so reads never return Nothing.
  ''' </summary>
  <Serializable()>
  Public Class SourceBase
    Inherits Base.IdTag
    Implements ISourceBase

    Private _Blancs As SourceBlancLst
    Private _Cuts As SourceCutLst
    Private _Parameter As Parameter

    Property Blancs() As SourceBlancLst
      Get
        If _Blancs Is Nothing Then _Blancs = New SourceBlancLst
        Return _Blancs
      End Get
      Set(ByVal Value As SourceBlancLst)
        Me.SetValue(_Blancs, Value, "Blancs")
      End Set
    End Property

    ''' <summary>
    ''' The interface setter casts with CType, so the value must be a SourceBlancLst or Nothing. Any
    ''' other IEnumerable(Of ISourceBlanc) throws InvalidCastException.
    ''' </summary>
    Private Property ISourceBase_Blancs() As IEnumerable(Of ISourceBlanc) Implements ISourceBase.Blancs
      Get
        Return Blancs
      End Get
      Set(ByVal Value As IEnumerable(Of ISourceBlanc))
        Blancs = CType(Value, SourceBlancLst)
      End Set
    End Property

    Property Cuts() As SourceCutLst
      Get
        If _Cuts Is Nothing Then _Cuts = New SourceCutLst
        Return _Cuts
      End Get
      Set(ByVal Value As SourceCutLst)
        Me.SetValue(_Cuts, Value, "Cuts")
      End Set
    End Property

    Private Property ISourceBase_Cuts() As IEnumerable(Of ISourceCut) Implements ISourceBase.Cuts
      Get
        Return Cuts
      End Get
      Set(ByVal Value As IEnumerable(Of ISourceCut))
        ' Same cast rule as for Blancs: only a SourceCutLst or Nothing is accepted.
        Cuts = CType(Value, SourceCutLst)
      End Set
    End Property

    Property Parameter As Parameter
      Get
        If _Parameter Is Nothing Then _Parameter = New Parameter
        Return _Parameter
      End Get
      Set(ByVal Value As Parameter)
        Me.SetValue(_Parameter, Value, "Parameter")
      End Set
    End Property

    Private Property ISourceBase_Parameter As IParameter Implements ISourceBase.Parameter
      Get
        Return Me.Parameter
      End Get
      Set(ByVal Value As IParameter)
        ' Only a Parameter instance or Nothing passes this cast.
        Me.Parameter = CType(Value, Parameter)
      End Set
    End Property

    Public Overrides Function ToString() As String
      ' Reading Blancs and Cuts here creates empty lists if none exist yet.
      Return String.Format("{0}, Bl={1}, Cu={2}", MyBase.ToString(), Blancs.Count, Cuts.Count)
    End Function
  End Class

  ''' <summary>
  ''' Source is created on demand but Result is not. Result must therefore be assigned before
  ''' SetOwners or SortPackages is called.
  ''' </summary>
  <Serializable()>
  Public Class Project
    Inherits ProjectBase
    Implements IProject

    Private _Source As Source
    Private _Result As Result

    ''' <summary>
    ''' Links both children to this project first, so ownership is in place before SetTotals runs on
    ''' the result.
    ''' </summary>
    Public Sub SetOwners()
      Source.SetOwner(Me)
      Result.SetOwner(Me)
      Result.SetTotals()
    End Sub

    <Description("die Ausgangsdaten der Optimierung für alle Teilprojekte laut Materialien und PrioFix")>
    Public Property Source() As Source
      Get
        If _Source Is Nothing Then _Source = New Source
        Return _Source
      End Get
      Set(ByVal Value As Source)
        Me.SetValue(_Source, Value, "Source")
        ' Every assignment gives the new Source this project as owner. After assigning Nothing,
        ' the next read creates a fresh Source that has no owner set.
        If _Source IsNot Nothing Then _Source.SetOwner(Me)
      End Set
    End Property

    Private Property IProject_Source() As ISource Implements IProject.Source
      Get
        Return Me.Source
      End Get
      Set(ByVal Value As ISource)
        Me.Source = CType(Value, Source)
      End Set
    End Property

    <Description("das Total-Result der Optimierung mit allen Teilprojekten der Materialien und PrioFix")>
    Public Property Result() As Result
      Get
        Return _Result
      End Get
      Set(ByVal Value As Result)
        Me.SetValue(_Result, Value, "Result")
        ' There is no on-demand creation here: Result stays Nothing until assigned, and each
        ' assigned value gets this project as owner.
        If _Result IsNot Nothing Then _Result.SetOwner(Me)
      End Set
    End Property

    Private Property IProject_Result() As IResult Implements IProject.Result
      Get
        Return Me.Result
      End Get
      Set(ByVal Value As IResult)
        Me.Result = CType(Value, Result)
      End Set
    End Property

    Public Sub SortPackages(ByVal SortModePackages As SortModePackagesEnum)
      ' Hands the project's Source to the result's package sort, which needs Result to be set.
      Result.Sort_Packages(Source, SortModePackages)
    End Sub

    Public Overrides Function ToString() As String
      Return String.Format("Source: {0}, Result: {1},", Source?.ToString(), Result?.ToString())
    End Function
  End Class

End Namespace
