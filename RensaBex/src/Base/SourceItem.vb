' Base for every rectangular input item, holding size, trims, count, priority, material key,
' color, a use flag, and free text and number fields. Attributes on these fields drive import,
' grid editing and variable lookup. The calculation sizes add the four trims to Width and Height,
' and the caption and text helpers print Height first, adding Width only for the Pl dimension. An
' item can point to a Source and, separately, to a SubSource; setting either on a SourceBlanc also
' hands its holes to FktObjects so they follow. Material is looked up through the Source owner,
' and two scaled-size fields hold per-calculation values that are not serialized.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports DorraLor.Attr.Daten
Imports DorraLor.Attributes
Imports IOptiObjects
Imports RensaBex.Attributes
Imports RensaBex.Helpers
Imports RensaBex.Helpers.ExtensionMethods
Imports RensaBex.OptiObjects
Imports IOParent = IOptiObjects.ISourceItem
Namespace Base
  ''' <summary>
  ''' Basisklasse für alle rechteckiggen Objekte bzw.
  ''' Von IPos sind nur die Eigenschaften IsBlanc, IsCut und IsSourceItem unterschiedlich zu behandeln
  ''' </summary>
  <Serializable>
  Public MustInherit Class SourceItem
    Inherits IdTag
    Implements IOParent, Interfaces.IOwner(Of Source), Interfaces.IOwner(Of SubSource)
    ''' <summary>
    ''' Protected, so instances come only from derived classes.
    ''' </summary>
    Protected Sub New()
    End Sub

    ''' <summary>
    ''' The owner link is NonSerialized, and its property is hidden from XML and JSON. After
    ''' loading, it stays Nothing until SetOwner is called again, and Material depends on it.
    ''' </summary>
    <NonSerialized>
    Private _OwnerSource As Source
    <Xml.Serialization.XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public ReadOnly Property Owner As Source Implements Interfaces.IOwner(Of Source).Owner
      Get
        Return _OwnerSource
      End Get
    End Property

    ''' <summary>
    ''' Ändert den Owner. Im Normalfall wird das eine Source sein.
    ''' </summary>
    ''' <param name="OwnerSource">der übergeordnete Owner</param>
    Public Sub SetOwner(OwnerSource As Source) Implements Interfaces.IOwner(Of Source).SetOwner
      ' Only the Source slot changes; an existing SubSource owner is left as it was.
      _OwnerSource = OwnerSource
      'die Löcher müssen ebenfalls abgeglichen werden
      Dim Blanc = TryCast(Me, SourceBlanc)
      ' TryCast yields Nothing for any item that is not a SourceBlanc, so only blanks pass their
      ' Holes list on.
      If Blanc IsNot Nothing Then FktObjects.DoSetOwnerToList(Blanc, Blanc.Holes)
    End Sub




    ''' <summary>
    ''' A second owner slot, independent of the Source slot. Its property is private, so it can be
    ''' read only through IOwner(Of SubSource).
    ''' </summary>
    <NonSerialized>
    Private _OwnerSubSource As SubSource
    <Xml.Serialization.XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Private ReadOnly Property XOwnerSubSource As SubSource Implements Interfaces.IOwner(Of SubSource).Owner
      Get
        Return _OwnerSubSource
      End Get
    End Property

    ' Ändert den Owner. Im Normalfall wird das eine Source sein.
    Public Sub SetOwnerSubSource(Owner As SubSource)
      ' Changes only the SubSource slot; the Source owner and therefore Material are not affected.
      _OwnerSubSource = Owner
      'die Löcher müssen ebenfalls abgeglichen werden
      Dim Blanc = TryCast(Me, SourceBlanc)
      If Blanc IsNot Nothing Then FktObjects.DoSetOwnerToList(Blanc, Blanc.Holes)
    End Sub
    ''' <summary>
    ''' Forwards the interface call to the public method, so both paths also bring the holes of a
    ''' blank along.
    ''' </summary>
    Private Sub IOwnerSubSourceSetOwner(Owner As SubSource) Implements Interfaces.IOwner(Of SubSource).SetOwner
      SetOwnerSubSource(Owner)
    End Sub

#Region "Properties"

#Region "DataBase"

    ''' <summary>
    ''' This key is what Material looks up in the owner's Materials; nothing here checks that it
    ''' exists.
    ''' </summary>
    Private _MaterialKey As String
    <Display(Name:="Material", Description:="der Key des Materials")>
    <Import()>
    Public Property MaterialKey As String Implements IOParent.MaterialKey
      Get
        Return _MaterialKey
      End Get
      Set
        SetValue(_MaterialKey, Value)
      End Set
    End Property


#End Region

    Private _Width As Double
    <Display(Name:="Breite")>
    <Import()>
    Public Property Width As Double Implements IOParent.Width
      Get
        Return _Width
      End Get
      Set
        SetValue(_Width, Value)
      End Set
    End Property

    Private _Height As Double
    <Display(Name:="Höhe")>
    <Import()>
    Public Property Height As Double Implements IOParent.Height
      Get
        Return _Height
      End Get
      Set
        SetValue(_Height, Value)
      End Set
    End Property


    Private _CountCount As Integer
    <Display(Name:="Anzahl")>
    <Import()>
    Public Property Count As Integer Implements IOParent.Count
      Get
        Return _CountCount
      End Get
      Set
        SetValue(_CountCount, Value)
      End Set
    End Property

    Private _Priority As Integer
    Public Property Priority As Integer Implements IOParent.Priority
      Get
        Return _Priority
      End Get
      Set
        SetValue(_Priority, Value)
      End Set
    End Property

    ''' <summary>
    ''' Trims are added as they are, without checks, so a negative trim shrinks the calculation
    ''' size; GetBoundsMax takes this case into account.
    ''' </summary>
    Private _TrimLeft As Double
    ''' <summary>
    ''' Trim links
    ''' </summary>
    Public Property TrimLeft As Double Implements IOParent.TrimLeft
      Get
        Return _TrimLeft
      End Get
      Set
        SetValue(_TrimLeft, Value)
      End Set
    End Property

    Private _TrimTop As Double
    ''' <summary>
    ''' Trim oben
    ''' </summary>
    Public Property TrimTop As Double Implements IOParent.TrimTop
      Get
        Return _TrimTop
      End Get
      Set
        SetValue(_TrimTop, Value)
      End Set
    End Property

    Private _TrimRight As Double
    ''' <summary>
    ''' Trim rechts
    ''' </summary>
    Public Property TrimRight As Double Implements IOParent.TrimRight
      Get
        Return _TrimRight
      End Get
      Set
        SetValue(_TrimRight, Value)
      End Set
    End Property

    Private _TrimBottom As Double
    ''' <summary>
    ''' Trim unten
    ''' </summary>
    Public Property TrimBottom As Double Implements IOParent.TrimBottom
      Get
        Return _TrimBottom
      End Get
      Set
        SetValue(_TrimBottom, Value)
      End Set
    End Property

    ''' <summary>
    ''' die absolute Länge zur Berechnung (Länge + TrimTop + TrimBottom)
    ''' </summary>
    <VarInfo("HOC", TypFormatEnum.Laenge)>
    Public ReadOnly Property CalculationHeight As Double Implements IOParent.CalculationHeight
      Get
        ' For example, Height 1000 with TrimTop 5 and TrimBottom 10 gives 1015. Height itself
        ' stays unchanged.
        Return Height + TrimTop + TrimBottom
      End Get
    End Property


    ''' <summary>
    ''' die absolute Breite zur Berechnung (Breite + TrimLeft + TrimRight)
    ''' </summary>
    <VarInfo("BRC", TypFormatEnum.Laenge)>
    Public ReadOnly Property CalculationWidth As Double Implements IOParent.CalculationWidth
      Get
        ' For example, Width 500 with a trim of 3 on each side gives 506.
        Return Width + TrimLeft + TrimRight
      End Get
    End Property

    ''' <summary>
    ''' Die Berechnungsdimension, wird vom Ergebnis bestimmt
    ''' </summary>
    Private _TypDimension As TypDimensionEnum
    ''' <summary>
    ''' Ignored by XML and JSON, so the dimension has to be set again after loading from those
    ''' formats. GetCaption, TextMass and GetCaptionDimShort all branch on it.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()>
    <JsonIgnore()>
    Public Property CalculationDimension As TypDimensionEnum Implements IOParent.CalculationDimension
      Get
        Return _TypDimension
      End Get
      Set(value As TypDimensionEnum)
        SetValue(_TypDimension, value)
      End Set
    End Property


    ''' <summary>
    ''' DefaultValueAttribute does not initialise the field, which starts at 0 until a color is
    ''' assigned. XmlSerializer omits the value when it equals the declared default.
    ''' </summary>
    Private _ColorInt As Integer
    ''' <summary>
    ''' die Farbe als ARGB-Wert (für Packmusterbildern)
    ''' </summary>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="Farbe", ShortName:="Farbe", Description:="die Farbe als ARGB-Wert (für Packmusterbildern)")>
    <VarInfo("CI", TypFormatEnum.Zahl)>
    <DefaultValue(16777215)>
    <CanStandard>
    <Import()>
    Public Overridable Property ColorInt As Integer Implements IOParent.ColorInt
      Get
        Return _ColorInt
      End Get
      Set(value As Integer)
        SetValue(_ColorInt, value)
      End Set
    End Property

    ''' <summary>
    ''' The declared default matches the field's initial value, so a new item is not used in the
    ''' calculation until Use is switched on.
    ''' </summary>
    Private _Use As Boolean
    ''' <summary>
    ''' für die Berechnung nutzen
    ''' </summary>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="nutzen", ShortName:="nu", Description:="für die Berechnung nutzen")>
    <DefaultValue(False)>
    <CanStandard>
    <Import()>
    Public Overridable Property Use As Boolean Implements IOParent.Use
      Get
        Return _Use
      End Get
      Set(value As Boolean)
        SetValue(_Use, value)
      End Set
    End Property

    Private _NameObject As String
    ''' <summary>
    ''' der Name des Objektes
    ''' </summary>
    <IsInfoValue>
    <VarInfo("NA", TypFormatEnum.Text)>
    <Display(Name:="Name", ShortName:="", Description:="der Name des Objektes")>
    <CanStandard>
    <Import()>
    Public Property NameObject As String Implements IOParent.NameObject
      Get
        Return _NameObject
      End Get
      Set
        ' Text and number fields use ValueSet, which takes the new value first and the field
        ' second, the reverse of SetValue's argument order.
        ValueSet(Value, _NameObject)
      End Set
    End Property

    Private _ArtikelNummer As String
    ''' <summary>
    ''' die Artikelnummer
    ''' </summary>
    <IsInfoValue>
    <VarInfo("AN", TypFormatEnum.Text)>
    <Display(Name:="Artikelnummer")>
    <CanStandard>
    <Import()>
    Public Property ArtikelNummer As String Implements IOParent.ArtikelNummer
      Get
        Return _ArtikelNummer
      End Get
      Set
        ValueSet(Value, _ArtikelNummer)
      End Set
    End Property

    Private _Text1 As String
    ''' <summary>
    ''' ein Text zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("T1", TypFormatEnum.Text)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="Text1", ShortName:="", Description:="ein Text zur beliebigen Verwendung")>
    <CanStandard>
    <Import()>
    Public Property Text1 As String
      Get
        Return _Text1
      End Get
      Set
        ValueSet(Value, _Text1)
      End Set
    End Property

    Private _Text2 As String
    ''' <summary>
    ''' ein Text zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("T2", TypFormatEnum.Text)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="Text2", ShortName:="", Description:="ein Text zur beliebigen Verwendung")>
    <CanStandard>
    <Import()>
    Public Property Text2 As String
      Get
        Return _Text2
      End Get
      Set
        ValueSet(Value, _Text2)
      End Set
    End Property

    Private _Text3 As String
    ''' <summary>
    ''' ein Text zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("T3", TypFormatEnum.Text)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="Text3", ShortName:="", Description:="ein Text zur beliebigen Verwendung")>
    <CanStandard>
    <Import()>
    Public Property Text3 As String
      Get
        Return _Text3
      End Get
      Set
        ValueSet(Value, _Text3)
      End Set
    End Property

    Private _Text4 As String
    ''' <summary>
    ''' ein Text zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("T4", TypFormatEnum.Text)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="Text4", ShortName:="", Description:="ein Text zur beliebigen Verwendung")>
    <CanStandard>
    <Import()>
    Public Property Text4 As String
      Get
        Return _Text4
      End Get
      Set
        ValueSet(Value, _Text4)
      End Set
    End Property

    Private _Text5 As String
    ''' <summary>
    ''' ein Text zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("T5", TypFormatEnum.Text)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="Text5", ShortName:="", Description:="ein Text zur beliebigen Verwendung")>
    <CanStandard>
    <Import()>
    Public Property Text5 As String
      Get
        Return _Text5
      End Get
      Set
        ValueSet(Value, _Text5)
      End Set
    End Property

    ''' <summary>
    ''' The number fields carry an empty display Name, unlike the text fields, and their declared
    ''' default of 0.0 matches the field's start value.
    ''' </summary>
    Private _Zahl1 As Double
    ''' <summary>
    ''' eine Zahl zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("Z1", TypFormatEnum.Zahl)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="", ShortName:="", Description:="eine Zahl zur beliebigen Verwendung")>
    <DefaultValue(0.0)>
    <CanStandard>
    <Import()>
    Public Property Zahl1 As Double
      Get
        Return _Zahl1
      End Get
      Set
        ValueSet(Value, _Zahl1)
      End Set
    End Property

    Private _Zahl2 As Double
    ''' <summary>
    ''' eine Zahl zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("Z2", TypFormatEnum.Zahl)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="", ShortName:="", Description:="eine Zahl zur beliebigen Verwendung")>
    <DefaultValue(0.0)>
    <CanStandard>
    <Import()>
    Public Property Zahl2 As Double
      Get
        Return _Zahl2
      End Get
      Set
        ValueSet(Value, _Zahl2)
      End Set
    End Property

    Private _Zahl3 As Double
    ''' <summary>
    ''' eine Zahl zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("Z3", TypFormatEnum.Zahl)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="", ShortName:="", Description:="eine Zahl zur beliebigen Verwendung")>
    <DefaultValue(0.0)>
    <CanStandard>
    <Import()>
    Public Property Zahl3 As Double
      Get
        Return _Zahl3
      End Get
      Set
        ValueSet(Value, _Zahl3)
      End Set
    End Property

    Private _Zahl4 As Double
    ''' <summary>
    ''' eine Zahl zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("Z4", TypFormatEnum.Zahl)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="", ShortName:="", Description:="eine Zahl zur beliebigen Verwendung")>
    <DefaultValue(0.0)>
    <CanStandard>
    <Import()>
    Public Property Zahl4 As Double
      Get
        Return _Zahl4
      End Get
      Set
        ValueSet(Value, _Zahl4)
      End Set
    End Property

    Private _Zahl5 As Double
    ''' <summary>
    ''' eine Zahl zur beliebigen Verwendung
    ''' </summary>
    <IsInfoValue>
    <VarInfo("Z5", TypFormatEnum.Zahl)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <Display(Name:="", ShortName:="", Description:="eine Zahl zur beliebigen Verwendung")>
    <DefaultValue(0.0)>
    <CanStandard>
    <Import()>
    Public Property Zahl5 As Double
      Get
        Return _Zahl5
      End Get
      Set
        ValueSet(Value, _Zahl5)
      End Set
    End Property


#End Region

    ''' <summary>
    ''' die maximalen Seite (inkl. Trim)
    ''' </summary>
    Public Function GetBoundsMax() As SizeDouble
      ' Taking the larger value per side matters only when a side's trims sum below zero. For
      ' example, Width 500 with TrimLeft -4 and TrimRight 0 gives CalculationWidth 496, so 500 is
      ' returned; with non-negative trims the result equals GetBoundsCalculation.
      Return New SizeDouble(Math.Max(Width, CalculationWidth), Math.Max(Height, CalculationHeight))
    End Function

    ''' <summary>
    ''' die normale Größe (Width, Height)
    ''' </summary>
    Public Function GetBounds() As SizeDouble
      ' Untrimmed size, in contrast to GetBoundsCalculation.
      Return New SizeDouble(Width, Height)
    End Function


    ''' <summary>
    ''' die Kalkulationsgrößen 
    ''' </summary>
    Public Function GetBoundsCalculation() As SizeDouble
      Return New SizeDouble(CalculationWidth, CalculationHeight)
    End Function

    Public Overrides Function ToString() As String
      ' Width comes first here (BxL), while the caption helpers put Height first. The text is
      ' appended to the base class's ToString.
      Dim BxL = String.Format("BxL:{0}x{1}", Width.ToString, Height.ToString)
      Return String.Format("{0}, {1}", MyBase.ToString, BxL)
    End Function

    ''' <summary>
    ''' Die Caption ohne ID
    ''' </summary>
    ''' <param name="MitId">true => mit ID, false => ohne ID</param>
    Public Function GetCaption(MitId As Boolean) As String
      ' With MitId True and Id 7, the text starts with "Id=7, " followed by the rounded height.
      ' For Pl, "x" and the rounded width follow, so St items show a single measure.
      Dim Tmp = String.Format("{0}{1}", If(MitId, $"Id={Id}, ", ""), Height.R2.ToString)
      If CalculationDimension = TypDimensionEnum.Pl Then
        Tmp &= String.Format("x{0}", Width.R2.ToString)
      End If
      Return Tmp
    End Function

    ''' <summary>
    ''' die geformatete Masse mit Einheit
    ''' </summary>
    Public ReadOnly Property TextMass As String
      Get
        ' Same order as GetCaption, but each value is formatted as a length, the two are joined by
        ' " x ", and no id is shown.
        Dim Tmp = FktAllg.GetFormatedValue(Height, TypFormatEnum.Laenge)
        If CalculationDimension = TypDimensionEnum.Pl Then
          Tmp &= String.Format(" x {0}", FktAllg.GetFormatedValue(Width, TypFormatEnum.Laenge))
        End If
        Return Tmp
      End Get
    End Property
    ''' <summary>
    ''' 'Name - Mass'
    ''' </summary>
    Public ReadOnly Property TextNameMass As String
      Get
        ' A NameObject of Nothing gives an empty name part in the interpolation, leaving " - " and
        ' the measure.
        Return $"{NameObject} - {TextMass}"
      End Get
    End Property

    ''' <summary>
    ''' Kurzform der Berechnung als PL oder ST
    ''' </summary>
    Public Function GetCaptionDimShort() As String
      ' Any dimension other than Pl or St falls through to an empty string.
      Select Case CalculationDimension
        Case TypDimensionEnum.Pl : Return "Pl"
        Case TypDimensionEnum.St : Return "St"
      End Select
      Return ""
    End Function


#Region "Scan/Aktion/Search - Eigenschaften"

    ''' <summary>
    ''' Left and right edges run along the height, and top and bottom edges along the width.
    ''' Untrimmed sizes are returned, and any other side gives 0.
    ''' </summary>
    Public ReadOnly Property GetLenthForSide(Side As SideEnum) As Double Implements IOParent.GetLenthForSide
      Get
        Select Case Side
          Case SideEnum.Left, SideEnum.Right : Return Height
          Case SideEnum.Top, SideEnum.Bottom : Return Width
        End Select
        Return 0
      End Get
    End Property

#End Region


    ''' <summary>
    ''' Die Berechnung wird mit der ScaleMode bzw- MulR2 gemacht.
    ''' in diesem Wert wird der Wert einer Seite (links,rechts) bei einer Rotation 90° gemerkt
    ''' </summary>
    <NonSerialized>
    Private _CalcWidth_Scaled As Double = -1
    ''' <summary>
    ''' Die Berechnung wird mit der ScaleMode bzw- MulR2 gemacht.
    ''' in diesem Wert wird der Wert einer Seite (oben, unten) bei einer Rotation 90° gemerkt
    ''' </summary>
    <NonSerialized>
    Private _CalcHeight_Scaled As Double = -1


    ''' <summary>
    ''' Resolved on every read from the Source owner's Materials by MaterialKey. Without a Source
    ''' owner the null-conditional yields Nothing, and a SubSource owner alone is not consulted.
    ''' </summary>
    Public ReadOnly Property Material As Material
      Get
        Return Owner?.Materials.ItemByKey(MaterialKey)
      End Get
    End Property


    ''' <summary>
    ''' Plain get and set over a field initialised to -1, bypassing SetValue. The property is hidden
    ''' from XML and JSON, and the NonSerialized field is not carried by binary serialization, so
    ''' the value lasts only in memory.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public Property CalcWidth_Scaled As Double
      Get
        Return _CalcWidth_Scaled
      End Get
      Set
        _CalcWidth_Scaled = Value
      End Set
    End Property

    ''' <summary>
    ''' Counterpart of CalcWidth_Scaled for the top and bottom sides. It follows the same rules: it
    ''' starts at -1, bypasses SetValue and is not persisted.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    Public Property CalcHeight_Scaled As Double
      Get
        Return _CalcHeight_Scaled
      End Get
      Set
        _CalcHeight_Scaled = Value
      End Set
    End Property

  End Class

End Namespace
