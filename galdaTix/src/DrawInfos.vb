' Holds the display settings used when drawing packages. These cover the Show_ flags that switch
' drawing elements on or off, the Ansicht orientation (with IstLiegend and IstStehend as Boolean
' views of it), mirroring, X and Y scale, Offset, Tags and the package sort order. Each serialized
' property writes through the inherited SetValue with its own name. The Xtra attributes mark which
' properties DevExpress serialization stores. InitStandard resets the object and then applies a
' fixed preset that depends on the layout.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports DevExpress.Utils.Serializing
Imports IOptiObjects
Imports DorraLor
Imports galdaTix.Attr
Imports galdaTix.Base

<Serializable, TypeConverter(GetType(ExpandableObjectConverter)), DisplayName("Bildeigenschaften")>
Public Class DrawInfos : Inherits PropertyChangedBaseDraw
    ''' <summary>
    ''' Created on the first read of Tags, so the getter never returns Nothing; assigning Nothing
    ''' only lasts until the next read, which installs a fresh empty list.
    ''' </summary>
    Private _Tags As NameTextList = Nothing
    ''' <summary>
    ''' Content visibility makes DevExpress serialization store the list's items rather than treat
    ''' the property as one value.
    ''' </summary>
    <XtraSerializableProperty(XtraSerializationVisibility.Content)>
    Public Property Tags() As NameTextList
        Get
            If _Tags Is Nothing Then _Tags = New NameTextList
            Return _Tags
        End Get
        Set(ByVal value As NameTextList)
            SetValue(_Tags, value, "Tags")
        End Set
    End Property
    ''' <summary>
    ''' Backing fields start at the language defaults (False, zero, the enum's zero value), not at
    ''' the DefaultValue attributes, which only tell designers and serializers what counts as
    ''' default; after New, Show_BackColors reads False until InitStandard or deserialization sets
    ''' it.
    ''' </summary>
    Private _Ansicht As EN.Ansicht
    <Description("Ansicht der Packmuster"), PackageImage, XtraSerializableProperty, DefaultValue(EN.Ansicht.Liegend)>
    Public Property Ansicht As EN.Ansicht
        Get
            Return _Ansicht
        End Get
        Set(value As EN.Ansicht)
            SetValue(_Ansicht, value, "Ansicht")
        End Set
    End Property

    Private _Show_Schnittlinien As Boolean
    <Description("zeige Schnittlinien")>
    <PackageImage, XtraSerializableProperty, DefaultValue(False)>
    Public Property Show_Schnittlinien() As Boolean
        Get
            Return _Show_Schnittlinien
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Schnittlinien, value, "Show_Schnittlinien")
        End Set
    End Property
    Private _Show_Mirrored As Boolean
    <Description("zeige Ansicht gespiegelt")>
    <PackageImage, XtraSerializableProperty, DefaultValue(False)>
    Public Property Show_Mirrored() As Boolean
        Get
            Return _Show_Mirrored
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Mirrored, value, "Show_Mirrored")
        End Set
    End Property

    Private _Show_BackColors As Boolean
    <Description("zeige Hintergrundfarbe")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_BackColors() As Boolean
        Get
            Return _Show_BackColors
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_BackColors, value, "Show_BackColors")
        End Set
    End Property

    Private _Show_Measurement As Boolean
    <Description("zeige Bemassung")>
    <PackageImage, XtraSerializableProperty, DefaultValue(False)>
    Public Property Show_Measurement() As Boolean
        Get
            Return _Show_Measurement
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Measurement, value, "Show_Measurement")
        End Set
    End Property
    Private _Show_Measurement_Hor As Boolean
    <Description("zeige Bemassung horizontal")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_Measurement_Hor() As Boolean
        Get
            Return _Show_Measurement_Hor
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Measurement_Hor, value, "Show_Measurement_Hor")
        End Set
    End Property
    Private _Show_Measurement_Ver As Boolean
    <Description("zeige Bemassung vertikal")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_Measurement_Ver() As Boolean
        Get
            Return _Show_Measurement_Ver
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Measurement_Ver, value, "Show_Measurement_Ver")
        End Set
    End Property
    Private _MeasureTyp As EN.MeasureTyp
    <Description("Bemassungstyp (bei Positionen gelten die 'Show_Total'-Angaben "), PackageImage, XtraSerializableProperty, DefaultValue(EN.MeasureTyp.Total)>
    Public Property MeasureTyp As EN.MeasureTyp
        Get
            Return _MeasureTyp
        End Get
        Set(value As EN.MeasureTyp)
            SetValue(_MeasureTyp, value, "MeasureTyp")
        End Set
    End Property

    Private _Show_TrimBlancs As Boolean
    <Description("Zeige Anschnitte der Rohlinge")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_TrimBlancs() As Boolean
        Get
            Return _Show_TrimBlancs
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_TrimBlancs, value, "Show_TrimBlancs")
        End Set
    End Property
    Private _Show_TrimCuts As Boolean
    <Description("Zeige Originalmaße der Zuschnitte (Trims und Anleimer-Differenz)")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_TrimCuts() As Boolean
        Get
            Return _Show_TrimCuts
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_TrimCuts, value, "Show_TrimCuts")
        End Set
    End Property
    Private _Show_Rests As Boolean
    <Description("Zeige Reste")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_Rests() As Boolean
        Get
            Return _Show_Rests
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Rests, value, "Show_Rests")
        End Set
    End Property
    Private _Show_Protectors As Boolean
    <Description("Zeige Anleimer")>
    <PackageImage, XtraSerializableProperty, DefaultValue(False)>
    Public Property Show_Protectors() As Boolean
        Get
            Return _Show_Protectors
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Protectors, value, "Show_Protectors")
        End Set
    End Property
    Private _Show_Holes As Boolean
    <Description("Zeige Löcher")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_Holes() As Boolean
        Get
            Return _Show_Holes
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Holes, value, "Show_Holes")
        End Set
    End Property

    Private _Show_PartList_on_TopRight As Boolean
    <Description("zeige Zuschnittliste oben-rechts")>
    <PackageImage, XtraSerializableProperty, DefaultValue(False)>
    Public Property Show_PartList_on_TopRight() As Boolean
        Get
            Return _Show_PartList_on_TopRight
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_PartList_on_TopRight, value, "Show_PartList_on_TopRight")
        End Set
    End Property

    Private _Show_PackageHeader As Boolean
    <Description("zeige Packmusterüberschrift")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_PackageHeader() As Boolean
        Get
            Return _Show_PackageHeader
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_PackageHeader, value, "Show_PackageHeader")
        End Set
    End Property

    Private _Show_Texts_in_Cuts_and_Rests As Boolean
    <Description("zeige Texte für Zuschnitte, Löcher und Reste")>
    <PackageImage, XtraSerializableProperty, DefaultValue(True)>
    Public Property Show_Texts_in_Cuts_and_Rests() As Boolean
        Get
            Return _Show_Texts_in_Cuts_and_Rests
        End Get
        Set(ByVal value As Boolean)
            SetValue(_Show_Texts_in_Cuts_and_Rests, value, "Show_Texts_in_Cuts_and_Rests")
        End Set
    End Property

    ''' <summary>
    ''' Created on first read like Tags, so Offset never reads as Nothing.
    ''' </summary>
    Private _Offset As OptiOffset
    <Description("der Abstand zum Bildrand (nur Detailansicht)")>
    <XtraSerializableProperty(XtraSerializationVisibility.Content), PackageImage>
    Public Property Offset() As OptiOffset
        Get
            If _Offset Is Nothing Then _Offset = New OptiOffset
            Return _Offset
        End Get
        Set(ByVal value As OptiOffset)
            SetValue(_Offset, value, "Offset")
        End Set
    End Property
    ''' <summary>
    ''' Scale_X and Scale_Y carry DefaultValue 1 but read as 0 until something sets them.
    ''' </summary>
    Private _Scale_X As Single
    <Description("Scalierungsfaktor für Breite")>
    <XtraSerializableProperty, DefaultValue(1.0F)>
    <PackageImage>
    Public Property Scale_X() As Single
        Get
            Return _Scale_X
        End Get
        Set(ByVal value As Single)
            SetValue(_Scale_X, value, "Scale_X")
        End Set
    End Property
    Private _Scale_Y As Single
    <Description("Scalierungsfaktor für Höhe")>
    <XtraSerializableProperty, DefaultValue(1.0F)>
    <PackageImage>
    Public Property Scale_Y() As Single
        Get
            Return _Scale_Y
        End Get
        Set(ByVal value As Single)
            SetValue(_Scale_Y, value, "Scale_Y")
        End Set
    End Property
    <PackageImage, XtraSerializableProperty, DefaultValue(SortModePackagesEnum.PositionNumberAsc)>
    <Description("Sortierfolge der Packmuster")>
    Public Property SortMode_Packages() As SortModePackagesEnum
        Get
            Return _SortMode_Packages
        End Get
        Set(ByVal value As SortModePackagesEnum)
            SetValue(_SortMode_Packages, value, "SortMode_Packages")
        End Set
    End Property
    Private _SortMode_Packages As SortModePackagesEnum
    ''' <summary>
    ''' These two are plain auto-properties: not Browsable, not marked for Xtra serialization, and
    ''' their setters bypass SetValue; From starts at 0 and To at -1, which the description marks as
    ''' all.
    ''' </summary>
    <Description("zu zeigender Index von (0-basiert)"), Browsable(False)>
    Public Property Overview_Show_Index_From() As Integer = 0
    <Description("zu zeigender Index bis (0-basiert) - -1=alle"), Browsable(False)>
    Public Property Overview_Show_Index_To() As Integer = -1

    ''' <summary>
    ''' True only when Ansicht is Liegend; setting True selects Liegend and False selects Stehend,
    ''' and the Ansicht setter is skipped when it already holds the target.
    ''' </summary>
    <Browsable(False)>
    Public Property IstLiegend() As Boolean
        Get
            Return Ansicht = EN.Ansicht.Liegend
        End Get
        Set(ByVal value As Boolean)
            Dim NewW As EN.Ansicht = If(value, EN.Ansicht.Liegend, EN.Ansicht.Stehend)
            If Ansicht = NewW Then Exit Property
            Ansicht = NewW
        End Set
    End Property
    ''' <summary>
    ''' Defined as the negation of IstLiegend, so any Ansicht other than Liegend reads as standing;
    ''' setting True writes Stehend through IstLiegend.
    ''' </summary>
    <Browsable(False)>
    Public Property IstStehend() As Boolean
        Get
            Return Not IstLiegend
        End Get
        Set(ByVal value As Boolean)
            IstLiegend = Not value
        End Set
    End Property
    ''' <summary>
    ''' Delegates entirely to FktBlob.CloneObj, so how deeply Tags and Offset are copied depends on
    ''' that helper.
    ''' </summary>
    Function Clone() As DrawInfos
        Return FktBlob.CloneObj(Me)
    End Function
    ''' <summary>
    ''' Empty text keeps the collapsed row blank in a property grid, where ExpandableObjectConverter
    ''' shows the object's string form.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ""
    End Function

    ''' <summary>
    ''' Order matters: the attribute-based reset runs first, then Ansicht is forced to Stehend and
    ''' eight Show_ flags to False, overriding the reset; flags not named here, such as
    ''' Show_Mirrored, Show_BackColors and Show_PackageHeader, keep what the reset left.
    ''' </summary>
    Sub InitStandard(Ansicht_Layout As EN.Layout, IsDim1 As Boolean)
        ' The binding flags select public instance members only.
        FktClasses.SetAllDefaultValuesLautAttribut(Me, BindingFlags.Instance Or BindingFlags.Public)
        Ansicht = EN.Ansicht.Stehend

        Show_Protectors = False
        Show_Measurement = False
        Show_PartList_on_TopRight = False
        Show_Schnittlinien = False
        Show_TrimBlancs = False
        Show_TrimCuts = False
        Show_Holes = False
        Show_Rests = False

        ' Example: Uebersicht ends standing with all eight flags off; any other layout ends with
        ' measurement, top-right part list, holes and rests on, and cut lines, trims and
        ' protectors off.
        If Ansicht_Layout = EN.Layout.Uebersicht Then
            Exit Sub
        End If

        Show_Measurement = True
        Show_PartList_on_TopRight = True

        Show_Holes = True
        Show_Rests = True
    End Sub
End Class
