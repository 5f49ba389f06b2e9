' Describes one guillotine cut of a package. GuillotineSnip takes its placement from Position and
' adds direction, numbering, level, thickness and a Box that encloses the two parts the cut
' produces; GuillotineSnipLst is its id-tagged collection. Start and Length are derived from the
' snip's own position and from Box, depending on whether the snip is horizontal. The owning
' Package is a back-reference set through SetOwner and is never serialized, so it has to be set
' again after loading.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.Attributes
Imports RensaBex.Base.ObjectBase
Imports RensaBex.Interfaces

Namespace OptiObjects
    <Serializable>
    <VarInfoClass("GS")>
    Public Class GuillotineSnipLst
        Inherits Base.CollectionBaseIdTag(Of GuillotineSnip)

    End Class

    <Serializable>
    <VarInfoClass("GS")>
    Public Class GuillotineSnip
        Inherits Position
        Implements IGuillotineSnip, IOwner(Of Package)

        Public Sub New()
        End Sub

        Public Property Direction As DirectionEnum Implements IGuillotineSnip.Direction
        Public Property Number As Integer Implements IGuillotineSnip.Number
        Public Property Level As Integer Implements IGuillotineSnip.Level
        Public Property Thickness As Double Implements IGuillotineSnip.Thickness
        <VarInfo("NrPg", TypFormatEnum.Ganzzahl)>
        Public Property NumberOnPackage As Integer Implements IGuillotineSnip.NumberOnPackage

        <DisplayAttribute(Name:="Box", ShortName:="Box", description:="die Umrandung der beiden entstehenden Teile des Schnittes")>
        Public Property Box() As Position
            Get
                ' Box is created on first read, so Length never meets a Nothing box; a box that
                ' was never assigned reads as a new default Position.
                If Me._Box Is Nothing Then
                    Me._Box = New Position
                End If
                Return Me._Box
            End Get
            Set(value As Position)
                SetValue(Me._Box, value, "Box")
            End Set
        End Property
        Private WithEvents _Box As Position

        ''' <summary>
        ''' Interface access reads and writes the field directly, skipping both lazy creation and
        ''' SetValue. Through IGuillotineSnip the box is therefore Nothing until Box has been read
        ''' or assigned, and any value assigned must be a Position.
        ''' </summary>
        Private Property IGuillotineSnip_Box() As IPosition Implements IGuillotineSnip.Box
            Get
                Return _Box
            End Get
            Set(value As IPosition)
                _Box = value
            End Set
        End Property


        ''' <summary>
        ''' Excluded from binary, XML and JSON serialization, so it is Nothing after loading until
        ''' SetOwner runs.
        ''' </summary>
        <NonSerialized>
        Private _Owner As Package
        <XmlIgnore(), JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Public ReadOnly Property Owner() As Package Implements IOwner(Of Package).Owner
            Get
                Return _Owner
            End Get
        End Property
        Public Sub SetOwner(Owner As Package) Implements IOwner(Of Package).SetOwner
            Me._Owner = Owner
        End Sub

        Public ReadOnly Property TextDirectionShort() As String
            Get
                ' Any direction other than Horizon, including an unset value, is reported as
                ' "ver".
                Return If(Direction = DirectionEnum.Horizon, "hor", "ver")
            End Get
        End Property

        <VarInfo("SnSt", TypFormatEnum.Laenge)>
        <DisplayAttribute(Name:="Start", ShortName:="")>
        <Description("Beginn")>
        Public ReadOnly Property Start() As Double
            Get
                ' A horizontal snip starts at its Top and any other at its Left; a horizontal snip
                ' with Top 120 gives Start 120.
                Return If(Me.IsHorizontal(), Me.Top, Me.Left)
            End Get
        End Property

        <VarInfo("SnLe", TypFormatEnum.Laenge)>
        <DisplayAttribute(Name:="Länge", ShortName:="")>
        <Description("Schnittlänge")>
        Public ReadOnly Property Length() As Double
            Get
                ' Measured across Box: Width when IsHorizontal() is true, Height otherwise; a
                ' vertical snip whose Box is 800 high gives Length 800.
                Return If(Me.IsHorizontal(), Me.Box.Width, Me.Box.Height)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return String.Format("Nr={0}, Level={1}, Pos={2}-{3}", Me.Number, Me.Level, Me.AtPosition(), Me.TextDirectionShort)
        End Function
    End Class
End Namespace
