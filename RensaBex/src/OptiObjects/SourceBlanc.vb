' Describes a raw blank as a SourceItem with trim offsets, a fixed priority and a list of holes,
' collected in SourceBlancLst. The four Anschnitt properties are sign-flipped views of the
' inherited Trim values; they are excluded from XML and JSON and flagged for import and for
' setting one value across all grid rows. Holes are created on first read and exposed to
' IOptiObjects through a bridge that needs a real HoleLst.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports DorraLor.Attr.Daten
Imports DorraLor.Attributes
Imports RensaBex.Attributes
Imports RensaBex.Base

Namespace OptiObjects

    ''' <summary>
    ''' SourceBlancLst Collection of Blanc
    ''' </summary>
    <Serializable>
    Public Class SourceBlancLst
        Inherits CollectionBaseSourceItems(Of SourceBlanc)


    End Class

    ''' <summary>
    ''' SourceBlanc Blancs Rohlinge
    ''' </summary>
    <Serializable>
    <DefaultValue(0)>
    <Description("Rohlinge")>
    <VarInfoClass("SB")>
    Public Class SourceBlanc
        Inherits SourceItem
        Implements IOptiObjects.ISourceBlanc


        ''' <summary>
        ''' Anschnitt links - der Wert wird vor der Optimierung von der Breite abgezogen
        ''' </summary>
        <XmlIgnore>
        <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        <Display(Name:="Anschnitt links", ShortName:="An\nlin", Description:="Anschnitt links - der Wert wird vor der Optimierung von der Breite abgezogen")>
        <GridColumnInfo(CanSetCellValueToAllRows:=True)>
        <OptiInfo(TypDimensionOnly:=TypDimensionEnum.D2)>
        <VarInfo("AL", TypFormatEnum.Laenge), Import()>
        Public Property AnschnittLeft As Double
            Get
                ' Returns the negated base value, so a TrimLeft of -5 shows as an Anschnitt of 5,
                ' and a zero trim stays 0.
                Return -MyBase.TrimLeft
            End Get
            Set(Value As Double)
                ' Writing an Anschnitt of 5 passes -5 to SetValue with the base TrimLeft property
                ' as its target rather than a field of this class.
                SetValue(MyBase.TrimLeft, -Value, )
            End Set
        End Property


        ''' <summary>
        ''' Anschnitt oben - der Wert wird vor der Optimierung von der Höhe abgezogen
        ''' </summary>
        <XmlIgnore>
        <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        <Display(Name:="Anschnitt oben", ShortName:="An\nob", Description:="Anschnitt oben - der Wert wird vor der Optimierung von der Höhe abgezogen")>
        <GridColumnInfo(CanSetCellValueToAllRows:=True)>
        <VarInfo("AT", TypFormatEnum.Laenge), Import()>
        Public Property AnschnittTop As Double
            Get
                ' Uses the same sign flip as AnschnittLeft. Unlike Left and Right, Top and Bottom
                ' carry no OptiInfo attribute.
                Return -MyBase.TrimTop
            End Get
            Set(Value As Double)
                SetValue(MyBase.TrimTop, -Value, )
            End Set
        End Property

        ''' <summary>
        ''' Anschnitt rechts - der Wert wird vor der Optimierung von der Breite abgezogen
        ''' </summary>
        <XmlIgnore>
        <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        <Display(Name:="Anschnitt rechts", ShortName:="An\nre", Description:="Anschnitt rechts - der Wert wird vor der Optimierung von der Breite abgezogen")>
        <GridColumnInfo(CanSetCellValueToAllRows:=True)>
        <OptiInfo(TypDimensionOnly:=TypDimensionEnum.D2)>
        <VarInfo("AR", TypFormatEnum.Laenge), Import()>
        Public Property AnschnittRight As Double
            Get
                Return -MyBase.TrimRight
            End Get
            Set(Value As Double)
                SetValue(MyBase.TrimRight, -Value, )
            End Set
        End Property

        ''' <summary>
        ''' Anschnitt unten - der Wert wird vor der Optimierung von der Höhe abgezogen
        ''' </summary>
        <XmlIgnore>
        <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        <Display(Name:="Anschnitt unten", ShortName:="An\nun", Description:="Anschnitt unten - der Wert wird vor der Optimierung von der Höhe abgezogen")>
        <GridColumnInfo(CanSetCellValueToAllRows:=True)>
        <VarInfo("AB", TypFormatEnum.Laenge), Import()>
        Public Property AnschnittBottom As Double
            Get
                Return -MyBase.TrimBottom
            End Get
            Set(Value As Double)
                SetValue(MyBase.TrimBottom, -Value, )
            End Set
        End Property


        Private _PriorityFix As Integer
        ''' <summary>
        ''' PriorityFix has no display or import attributes. It implements ISourceBlanc.PriorityFix
        ''' and is stored through SetValue like the other values.
        ''' </summary>
        Public Property PriorityFix As Integer Implements IOptiObjects.ISourceBlanc.PriorityFix
            Get
                Return _PriorityFix
            End Get
            Set(Value As Integer)
                SetValue(_PriorityFix, Value, )
            End Set
        End Property


        Private _Holes As HoleLst
        <DisplayAttribute(Name:="Löcher", ShortName:="Löcher")>
        <Description("Löcher (Bereiche, die nicht bepackt werden sollen")>
        Public Overridable Property Holes As HoleLst
            Get
                ' Created lazily, so the getter never returns Nothing, even after the setter was
                ' given Nothing.
                If _Holes Is Nothing Then _Holes = New HoleLst
                Return _Holes
            End Get
            Set(Value As HoleLst)
                SetValue(_Holes, Value)
            End Set
        End Property
        ''' <summary>
        ''' Interface bridge. Reads return the HoleLst itself; writes succeed only if the sequence
        ''' is a HoleLst, as the implicit conversion requires.
        ''' </summary>
        Private Property IOptiObjects_ISourceBlanc_Holes As IEnumerable(Of IOptiObjects.IHole) Implements IOptiObjects.ISourceBlanc.Holes
            Get
                Return Holes
            End Get
            Set(value As IEnumerable(Of IOptiObjects.IHole))
                Holes = value
            End Set
        End Property


        Public Sub New()
            ' Runs after the base constructor, so this fixed value replaces whatever ColorInt the
            ' base set. SourceCut sets its own value the same way.
            ColorInt = -1644826
        End Sub

    End Class

End Namespace
