' Describes a sub-source owned by a SubProject, grouped by material key and fixed priority. As in
' Source, the owner reference is not serialized, so Owner stays Nothing until SetOwner is called.
' SetOwner propagates the owner to the Blancs and Cuts lists only.
Imports RensaBex.Base
Imports RensaBex.Interfaces
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization

Namespace OptiObjects

    ''' <summary>
    ''' SubSource
    ''' </summary>
    <Serializable>
    Public Class SubSource
        Inherits SourceBase
        Implements IOptiObjects.ISubSource, IOwner(Of SubProject)


        <NonSerialized>
        Private _Owner As SubProject

        <XmlIgnore>
        <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Public ReadOnly Property Owner As SubProject Implements IOwner(Of SubProject).Owner
            Get
                Return _Owner
            End Get
        End Property

        Public Sub SetOwner(Owner As SubProject) Implements IOwner(Of SubProject).SetOwner
            _Owner = Owner

            DoSetOwnerToList(Me, Me.Blancs)
            DoSetOwnerToList(Me, Me.Cuts)
        End Sub


        ''' <summary>
        ''' The body is empty, but VB still calls the parameterless SourceBase constructor
        ''' implicitly.
        ''' </summary>
        Public Sub New()

        End Sub


        Private _MaterialKey As String
        Public Property MaterialKey As String Implements IOptiObjects.ISubSource.MaterialKey
            Get
                Return _MaterialKey
            End Get
            Set(Value As String)
                SetValue(_MaterialKey, Value)
            End Set
        End Property


        Private _PriorityFIX As Integer
        Public Property PriorityFIX As Integer Implements IOptiObjects.ISubSource.PriorityFIX
            Get
                Return _PriorityFIX
            End Get
            Set(Value As Integer)
                SetValue(_PriorityFIX, Value)
            End Set
        End Property

        Private _Dimension As IOptiObjects.DimensionEnum
        Public Property Dimension As IOptiObjects.DimensionEnum Implements IOptiObjects.ISubSource.Dimension
            Get
                Return _Dimension
            End Get
            Set(Value As IOptiObjects.DimensionEnum)
                SetValue(_Dimension, Value)
            End Set
        End Property

        ''' <summary>
        ''' CutWidth is the interface name for the value kept in _SawBladeWidth; both names refer to
        ''' the same stored number.
        ''' </summary>
        Public Property CutWidth As Double Implements IOptiObjects.ISubSource.CutWidth
            Get
                Return Me._SawBladeWidth
            End Get
            Set(Value As Double)
                Me.SetValue(Me._SawBladeWidth, Value)
            End Set
        End Property

        Private _SawBladeWidth As Double


        Public ReadOnly Property GroupKey As String Implements IOptiObjects.ISubSource.GroupKey
            Get
                ' Joins material key and priority with an underscore: MaterialKey M1 with
                ' PriorityFIX 2 gives M1_2, and a Nothing key gives _2. Sub-sources that share
                ' both values therefore share one key.
                Return $"{MaterialKey}_{PriorityFIX}"
            End Get
        End Property


        ''' <summary>
        ''' Appends GroupKey after the base text, separated by a comma and a space.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return $"{MyBase.ToString}, {GroupKey}"
        End Function

    End Class

End Namespace
