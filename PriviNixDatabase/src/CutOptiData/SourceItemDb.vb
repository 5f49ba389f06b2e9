Imports DevExpress.Xpo
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Converter
Imports DisplayAttribute = System.ComponentModel.DataAnnotations.DisplayAttribute
Imports System.Xml.Serialization
Imports System.Text.Json.Serialization
Imports DorraLor.Attributes
Imports DorraLor.Attr.Daten

Namespace CutOptiData
''' <summary>
''' Blanks and cut parts share this table and are told apart only by TypSourceItem.
''' </summary>
<BasisData(GroupName:="Basisdaten", Mode:=BasisDataAttribute.ModeEnum.Administrator, SortInfoInGroup:="a0")>
<System.ComponentModel.Description("Rohlinge/Zuschnitte")>
<Persistent("tbSourceItem")>
Public Class SourceItemDb
    Inherits RsXPObjectStandardInfo


    ''' <summary>
    ''' The parameterless constructor adds nothing to what the base class does, and neither
    ''' constructor sets any field, so all defaults come from AfterConstruction or from the field
    ''' types.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' XPO needs this session overload to materialize stored rows. Such rows skip AfterConstruction
    ''' and take their values from the database instead.
    ''' </summary>
    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub

    ''' <summary>
    ''' Trims, protectors and the free Text and Zahl fields also get no value here. New strings stay
    ''' Nothing, and the Zahl fields stay Nothing, not 0.
    ''' </summary>
    Public Overrides Sub AfterConstruction()
        ' The base class runs first, so the two values assigned below override anything it might
        ' set on the same members.
        MyBase.AfterConstruction
        ' A new item is a blank (Blanc) shown in the insert form. Count, sizes, trims and
        ' CanRotate start at 0 or False.
        TypSourceItem = En.TypSourceItemEnum.Blanc
        ' Both assignments go through the property setters rather than the backing fields, so they
        ' follow the same ValueSet path as edits made later.
        UseInsertForm = True
    End Sub


    ''' <summary>
    ''' Per the description, 0 is a blank and 1 is a cut part.
    ''' </summary>
    <Import>
    <DisplayAttribute(Name:="Objekt##Typ", Description:="(0=Rohling, 1=Zuschnitt")>
    Public Property TypSourceItem As En.TypSourceItemEnum
        Get
            Return _TypSourceItem
        End Get
        Set(ByVal value As En.TypSourceItemEnum)
            ' Only the type value is changed. Sizes, trims and protectors are kept, so switching a
            ' blank to a cut part carries its other data over unchanged.
            ValueSet(value, _TypSourceItem, NameOf(TypSourceItem))
        End Set
    End Property
    ''' <summary>
    ''' Until AfterConstruction runs, this field holds the enum's default value, which is also what
    ''' a session-loaded row holds before XPO fills it.
    ''' </summary>
    Private _TypSourceItem As En.TypSourceItemEnum

    ''' <summary>
    ''' Unlike MaterialDb, this class has no natural-key lookup, so nothing in this class stops two
    ''' rows from having the same NameObject.
    ''' </summary>
    <Import>
    <DisplayAttribute(Name:="Name", ShortName:="", Description:="der Name des Objectes")>
    Public Property NameObject As String
        Get
            Return _NameObject
        End Get
        Set(ByVal value As String)
            ValueSet(value, _NameObject, NameOf(NameObject))
        End Set
    End Property
    Private _NameObject As String

    <Import>
    <DisplayAttribute(Name:="Artikelnummer")>
    Public Property ArtikelNummer As String
        Set(value As String)
            ' The article number is likewise stored as given, with no uniqueness or format check.
            ValueSet(value, _ArtikelNummer, NameOf(ArtikelNummer))
        End Set
        Get
            Return _ArtikelNummer
        End Get
    End Property
    Private _ArtikelNummer As String

    <Import>
        <DisplayAttribute(Name:="MaterialKey")>
    Public Property MaterialKey As String
        Set(value As String)
            ' This is a plain string matched against MaterialDb.MaterialKey, not an association.
            ' No referential check is made here.
            ValueSet(value, _MaterialKey, NameOf(MaterialKey))
        End Set
        Get
            ' To resolve the material, pass this value to MaterialDb.GetRowForMaterialKey with a
            ' session. That call returns Nothing when no MaterialDb has this key or when this
            ' value is Nothing.
            Return _MaterialKey
        End Get
    End Property
    Private _MaterialKey As String

    <Import>
    <DisplayAttribute(Name:="Anzahl", ShortName:="Anz", Description:="Anzahl in der Optimierung")>
    Public Property Count As Integer
        Set(value As Integer)
            ' The setter takes any Integer, so 0 and negative counts are accepted here without a
            ' check.
            ValueSet(value, _Count, NameOf(Count))
        End Set
        Get
            Return _Count
        End Get
    End Property
    Private _Count As Integer

    <Import>
    <DisplayAttribute(Name:="Länge")>
    Public Property Height As Double
        Set(value As Double)
            ' Height is labelled "Länge", meaning length.
            ValueSet(value, _Height, NameOf(Height))
        End Set
        Get
            ' Height pairs with TrimTop and TrimBottom, so together they give the effective
            ' length. For example, Height 1000 with TrimTop 5 and TrimBottom -2 gives 1003.
            Return _Height
        End Get
    End Property
    Private _Height As Double

    <Import>
    <DisplayAttribute(Name:="Breite")>
    Public Property Width As Double
        Set(value As Double)
            ' Width pairs with TrimLeft and TrimRight. Neither size is clamped, so a trim larger
            ' than the size would make the effective value negative.
            ValueSet(value, _Width, NameOf(Width))
        End Set
        Get
            Return _Width
        End Get
    End Property
    Private _Width As Double

    ''' <summary>
    ''' Color is one of the few stored properties here without the Import attribute.
    ''' ColorValueConverter converts it between System.Drawing.Color and a storable column value.
    ''' </summary>
    <DisplayAttribute(Name:="Farbe", Description:="die Farbe in den Packmusterbildern")>
    <ValueConverter(GetType(ColorValueConverter))>
    Public Property Color As System.Drawing.Color
        Set(value As System.Drawing.Color)
            ValueSet(value, _Color, NameOf(Color))
        End Set
        Get
            ' A new item's Color is the struct default, Color.Empty, because AfterConstruction
            ' does not set a colour.
            Return _Color
        End Get
    End Property
    Private _Color As System.Drawing.Color

    <Import>
    <DisplayAttribute(Name:="in Form", ShortName:="nu in\nForm", Description:="im Auswahlform zeigen")>
    Public Property UseInsertForm As Boolean
        Set(value As Boolean)
            ' AfterConstruction sets this to True only for new objects, while loaded rows keep the
            ' value that was stored.
            ValueSet(value, _UseInsertForm, NameOf(UseInsertForm))
        End Set
        Get
            Return _UseInsertForm
        End Get
    End Property
    Private _UseInsertForm As Boolean

    <Import>
    <DisplayAttribute(Name:="ist Favorit", ShortName:="Fav", Description:="ist Favorit (für automatisches Einfügen)")>
    Public Property IsFavorit As Boolean
        Set(value As Boolean)
            ' IsFavorit starts as False, because AfterConstruction does not set it.
            ValueSet(value, _IsFavorit, NameOf(IsFavorit))
        End Set
        Get
            Return _IsFavorit
        End Get
    End Property
    Private _IsFavorit As Boolean

    ''' <summary>
    ''' Trims are added to the size before optimization, so a negative trim shrinks the part.
    ''' TrimLeft and TrimRight act on Width, and TrimTop and TrimBottom act on Height. Example:
    ''' Width 500 with TrimLeft -3 and TrimRight -2 gives 495.
    ''' </summary>
    <Import>
    <DisplayAttribute(Name:="Trim##links", ShortName:="", Description:="ein Wert, der vor der Optimierung zur Breite angepaßt wird")>
    Public Property TrimLeft As Double
        Set(value As Double)
            ' Setting TrimLeft directly, or through the AnschnittLeft setter, ends up in this same
            ' ValueSet call. Both routes therefore store one value.
            ValueSet(value, _TrimLeft, NameOf(TrimLeft))
        End Set
        Get
            Return _TrimLeft
        End Get
    End Property
    Private _TrimLeft As Double

    <Import>
    <DisplayAttribute(Name:="Trim##oben", ShortName:="", Description:="ein Wert, der vor der Optimierung zur Höhe angepaßt wird")>
    Public Property TrimTop As Double
        Set(value As Double)
            ' TrimTop and TrimBottom share the Height axis. For example, Height 800 with TrimTop
            ' -4 and TrimBottom -4 gives 792.
            ValueSet(value, _TrimTop, NameOf(TrimTop))
        End Set
        Get
            Return _TrimTop
        End Get
    End Property
    Private _TrimTop As Double

    <Import>
    <DisplayAttribute(Name:="Trim##rechts", ShortName:="", Description:="ein Wert, der vor der Optimierung zur Breite angepaßt wird")>
    Public Property TrimRight As Double
        Set(value As Double)
            ' TrimRight combines with TrimLeft on Width. For example, Width 600 with TrimLeft 2
            ' and TrimRight 3 gives 605.
            ValueSet(value, _TrimRight, NameOf(TrimRight))
        End Set
        Get
            Return _TrimRight
        End Get
    End Property
    Private _TrimRight As Double

    <Import>
    <DisplayAttribute(Name:="Trim##unten", ShortName:="", Description:="ein Wert, der vor der Optimierung zur Höhe angepaßt wird")>
    Public Property TrimBottom As Double
        Set(value As Double)
            ' The AnschnittBottom setter writes through here, so this field is the single storage
            ' for both views of the bottom edge.
            ValueSet(value, _TrimBottom, NameOf(TrimBottom))
        End Set
        Get
            Return _TrimBottom
        End Get
    End Property
    Private _TrimBottom As Double

    ''' <summary>
    ''' Protectors are stored as strings, not as references to ProtectorDb rows.
    ''' </summary>
    <DisplayAttribute(Name:="Schutz##links")>
    <Import>
    Public Property ProtectorLeft As String
        Set(value As String)
            ' These strings are not checked against any other table by this class, so an unknown
            ' or empty name is stored as it is.
            ValueSet(value, _ProtectorLeft, NameOf(ProtectorLeft))
        End Set
        Get
            Return _ProtectorLeft
        End Get
    End Property
    Private _ProtectorLeft As String

    <Import>
    <DisplayAttribute(Name:="Schutz##oben")>
    Public Property ProtectorTop As String
        Set(value As String)
            ValueSet(value, _ProtectorTop, NameOf(ProtectorTop))
        End Set
        Get
            Return _ProtectorTop
        End Get
    End Property
    Private _ProtectorTop As String

    <Import>
    <DisplayAttribute(Name:="Schutz##rechts")>
    Public Property ProtectorRight As String
        Set(value As String)
            ValueSet(value, _ProtectorRight, NameOf(ProtectorRight))
        End Set
        Get
            Return _ProtectorRight
        End Get
    End Property
    Private _ProtectorRight As String

    <Import>
    <DisplayAttribute(Name:="Schutz##unten")>
    Public Property ProtectorBottom As String
        Set(value As String)
            ValueSet(value, _ProtectorBottom, NameOf(ProtectorBottom))
        End Set
        Get
            Return _ProtectorBottom
        End Get
    End Property
    Private _ProtectorBottom As String

    ''' <summary>
    ''' Text1 to Text5 and Zahl1 to Zahl5 are free extra fields with empty display names.
    ''' </summary>
    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Text1 As String
        Get
            ' Like the protector strings, Text1 to Text5 start as Nothing for new objects.
            Return _Text1
        End Get
        Set(ByVal value As String)
            ValueSet(value, _Text1, NameOf(Text1))
        End Set
    End Property
    Private _Text1 As String

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Text2 As String
        Get
            Return _Text2
        End Get
        Set(ByVal value As String)
            ValueSet(value, _Text2, NameOf(Text2))
        End Set
    End Property
    Private _Text2 As String

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Text3 As String
        Get
            Return _Text3
        End Get
        Set(ByVal value As String)
            ValueSet(value, _Text3, NameOf(Text3))
        End Set
    End Property
    Private _Text3 As String

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Text4 As String
        Get
            Return _Text4
        End Get
        Set(ByVal value As String)
            ValueSet(value, _Text4, NameOf(Text4))
        End Set
    End Property
    Private _Text4 As String

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Text5 As String
        Get
            Return _Text5
        End Get
        Set(ByVal value As String)
            ValueSet(value, _Text5, NameOf(Text5))
        End Set
    End Property
    Private _Text5 As String

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Zahl1 As Double?
        Get
            ' Nullable, so an unset number stays distinct from 0.
            Return _Zahl1
        End Get
        Set(ByVal value As Double?)
            ' Zahl1 to Zahl5 accept Nothing in the setter, so a value once set can be cleared back
            ' to unset.
            ValueSet(value, _Zahl1, NameOf(Zahl1))
        End Set
    End Property
    Private _Zahl1 As Double?

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Zahl2 As Double?
        Get
            Return _Zahl2
        End Get
        Set(ByVal value As Double?)
            ValueSet(value, _Zahl2, NameOf(Zahl2))
        End Set
    End Property
    Private _Zahl2 As Double?

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Zahl3 As Double?
        Get
            Return _Zahl3
        End Get
        Set(ByVal value As Double?)
            ValueSet(value, _Zahl3, NameOf(Zahl3))
        End Set
    End Property
    Private _Zahl3 As Double?

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Zahl4 As Double?
        Get
            Return _Zahl4
        End Get
        Set(ByVal value As Double?)
            ValueSet(value, _Zahl4, NameOf(Zahl4))
        End Set
    End Property
    Private _Zahl4 As Double?

    <Import>
    <DisplayAttribute(Name:="", ShortName:="", Description:="")>
    Public Property Zahl5 As Double?
        Get
            Return _Zahl5
        End Get
        Set(ByVal value As Double?)
            ValueSet(value, _Zahl5, NameOf(Zahl5))
        End Set
    End Property
    Private _Zahl5 As Double?

    <Import>
    <DisplayAttribute(Name:="drehbar", ShortName:="dreh", Description:="drehbar - das Teil kann um 90 Grad gedreht verpackt werden")>
    Public Property CanRotate As Boolean
        Get
            ' This defaults to False, because AfterConstruction does not set it.
            Return _CanRotate
        End Get
        Set(ByVal value As Boolean)
            ' The flag is only stored here. Whether it lets the optimizer turn the part by 90
            ' degrees is decided by the code that reads it.
            ValueSet(value, _CanRotate, NameOf(CanRotate))
        End Set
    End Property
    Private _CanRotate As Boolean

   

    ''' <summary>
    ''' Anschnitt properties have no storage of their own. Each one is the negated trim of the same
    ''' side. Setting AnschnittLeft to 4 stores TrimLeft = -4, and 0 maps to 0.
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <DisplayAttribute(Name:="Anschnitt links", ShortName:="An\nlin", Description:="Anschnitt links - der Wert wird vor der Optimierung von der Breite abgezogen")>
    Public Property AnschnittLeft As Double
        Get
            ' This is the sign flip of the stored trim. For example, TrimLeft -3 reads as
            ' AnschnittLeft 3, and TrimLeft 2 reads as -2.
            Return -TrimLeft
        End Get
        Set(value As Double)
            ' Assigning TrimLeft through its property, not the field, keeps the change on the
            ' persistent member. AnschnittLeft itself has no backing field to store.
            TrimLeft = -value
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML and JSON, so serialized data carries this value only once, as TrimTop.
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <DisplayAttribute(Name:="Anschnitt oben", ShortName:="An\nob", Description:="Anschnitt oben - der Wert wird vor der Optimierung von der Höhe abgezogen")>
    <Import>
    Public Property AnschnittTop As Double
        Get
            ' The result is computed on every read, so it always reflects the current TrimTop,
            ' including changes made directly to TrimTop.
            Return -TrimTop
        End Get
        Set(value As Double)
            ' This routes through the TrimTop setter, so the change is recorded on TrimTop.
            TrimTop = -value
        End Set
    End Property

    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <DisplayAttribute(Name:="Anschnitt rechts", ShortName:="An\nre", Description:="Anschnitt rechts - der Wert wird vor der Optimierung von der Breite abgezogen")>
    <Import>
    Public Property AnschnittRight As Double
        Get
            ' For example, TrimRight -5 gives AnschnittRight 5, and Width 600 then becomes 595
            ' before optimization.
            Return -TrimRight
        End Get
        Set(value As Double)
            ' Unlike the Anschnitt setters, the Trim setters accept a value directly. Writing
            ' AnschnittRight 5 here has the same effect as writing TrimRight -5.
            TrimRight = -value
        End Set
    End Property

    <XmlIgnore>
    <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
    <GridColumnInfo(CanSetCellValueToAllRows:=True)>
    <DisplayAttribute(Name:="Anschnitt unten", ShortName:="An\nun", Description:="Anschnitt unten - der Wert wird vor der Optimierung von der Höhe abgezogen")>
    <Import>
    Public Property AnschnittBottom As Double
        Get
            ' For example, TrimBottom -1.5 gives AnschnittBottom 1.5, which is the amount taken
            ' from the height.
            Return -TrimBottom
        End Get
        Set(value As Double)
            ' The value is negated before it is stored, so serialized data carries it only as the
            ' opposite-signed TrimBottom.
            TrimBottom = -value
        End Set
    End Property

End Class
End Namespace
