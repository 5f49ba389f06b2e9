' Describes a cut piece to be packed: a SourceItem with a rotation flag and a Protectors object
' that holds one protector key per edge, collected in SourceCutLst. The four ProtectorLeft,
' ProtectorTop, ProtectorRight and ProtectorBottom strings are flat views onto that one object, so
' each edge can be a grid column and an import field. The Protectors property itself is marked
' read-only for display.
Imports IOptiObjects
Imports DorraLor.Attr.Daten
Imports DorraLor.Attributes
Imports RensaBex.Attributes
Imports RensaBex.Base
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Xml.Serialization

Namespace OptiObjects


    ''' <summary>
    ''' SourceCutLst Collection of Cuts
    ''' </summary>
    <Serializable>
    Public Class SourceCutLst
        Inherits CollectionBaseSourceItems(Of SourceCut)


    End Class


    ''' <summary>
    ''' Cut Zuschnitte werden für Programme 2-dimensional aufbereitet
    ''' </summary>
    <Serializable>
    <Description("Zuschnitte")>
    <VarInfoClass("SC")>
    Public Class SourceCut
        Inherits SourceItem
        Implements IOptiObjects.ISourceCut


        Private _CanRotate As Boolean 'Zuschnitt kann gedreht werden
        Public Property CanRotate As Boolean Implements IOptiObjects.ISourceCut.CanRotate
            Get
                Return _CanRotate
            End Get
            Set(Value As Boolean)
                SetValue(_CanRotate, Value, )
            End Set
        End Property


        Private _Protectors As Protectors
        <Display(Name:="Schutz", ShortName:="Schutz", Description:="Schutz für Ränder (Anleimer)")>
        <[ReadOnly](True)>
        Public Property Protectors As Protectors
            Get
                ' Created on first access, so the four edge properties can read and write it
                ' without checking for Nothing. The ReadOnly attribute affects only designers;
                ' code can still replace the object through the setter.
                If _Protectors Is Nothing Then _Protectors = New Protectors
                Return _Protectors
            End Get
            Set(Value As Protectors)
                SetValue(_Protectors, Value)
            End Set
        End Property


        ''' <summary>
        ''' Schutz für Rand links (Anleimer)
        ''' </summary>
        <Display(Name:="Schutz links", ShortName:="Schutz\nlinks", Description:="Schutz für Rand links (Anleimer)")>
        <VarInfo("PrLe", TypFormatEnum.Text)>
        <DefaultValue("")>
        <GridColumnInfo(Width:=55, CanSetCellValueToAllRows:=True)>
        <Import()>
        Public Property ProtectorLeft As String
            Get
                ' Reads through Protectors, so the first read of any edge creates the Protectors
                ' object. The edge value is a free string and is not checked here against any
                ' ProtectorLst.
                Return Protectors.Left
            End Get
            Set(Value As String)
                ' Writes the Left member of the shared Protectors object through SetValue; all
                ' four edge properties write into that same object.
                SetValue(Protectors.Left, Value, )
            End Set
        End Property

        ''' <summary>
        ''' Schutz für Rand oben (Anleimer)
        ''' </summary>
        <Display(Name:="Schutz oben", ShortName:="Schutz\noben", Description:="Schutz für Rand oben (Anleimer)")>
        <VarInfo("PrOb", TypFormatEnum.Text)>
        <DefaultValue("")>
        <GridColumnInfo(Width:=55, CanSetCellValueToAllRows:=True)>
        <OptiInfo(TypDimensionOnly:=TypDimensionEnum.D2)>
        <Import()>
        Public Property ProtectorTop As String
            Get
                ' Top and Bottom are tagged OptiInfo D2 while Left and Right carry no OptiInfo,
                ' the reverse of the Anschnitt pairing in SourceBlanc.
                Return Protectors.Top
            End Get
            Set(Value As String)
                SetValue(Protectors.Top, Value, )
            End Set
        End Property


        ''' <summary>
        ''' Schutz für Rand rechts (Anleimer)
        ''' </summary>
        <Display(Name:="Schutz rechts", ShortName:="Schutz\nrechts", Description:="Schutz für Rand rechts (Anleimer)")>
        <VarInfo("PrRe", TypFormatEnum.Text)>
        <DefaultValue("")>
        <GridColumnInfo(Width:=55, CanSetCellValueToAllRows:=True)>
        <Import()>
        Public Property ProtectorRight As String
            Get
                Return Protectors.Right
            End Get
            Set(Value As String)
                SetValue(Protectors.Right, Value, )
            End Set
        End Property

        ''' <summary>
        ''' Schutz für Rand unten (Anleimer)
        ''' </summary>
        <Display(Name:="Schutz unten", ShortName:="Schutz\nunten", Description:="Schutz für Rand unten (Anleimer)")>
        <VarInfo("PrUn", TypFormatEnum.Text)>
        <DefaultValue("")>
        <GridColumnInfo(Width:=55, CanSetCellValueToAllRows:=True)>
        <OptiInfo(TypDimensionOnly:=TypDimensionEnum.D2)>
        <Import()>
        Public Property ProtectorBottom As String
            Get
                Return Protectors.Bottom
            End Get
            Set(Value As String)
                ' Works like the other edges. It is written without the trailing empty argument,
                ' which calls SetValue the same way.
                SetValue(Protectors.Bottom, Value)
            End Set
        End Property


        Public Sub New()
            ' Runs after the base constructor and replaces its ColorInt with this fixed cut color.
            ColorInt = -263173
        End Sub

    End Class

End Namespace
