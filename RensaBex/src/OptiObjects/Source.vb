' Represents the top-level source data owned by a Project: materials and protectors here, plus
' blanks and cuts through SourceBase. The owner link is excluded from binary, XML and JSON
' serialization. After loading, Owner stays Nothing until SetOwner sets the Project and passes
' this Source down to the Materials, Blancs and Cuts lists. Materials and Protectors are created
' on first read, so their getters never return Nothing.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports RensaBex.Attributes
Imports RensaBex.Base

Namespace OptiObjects

    ''' <summary>
    ''' Source
    ''' </summary>
    <Serializable>
    Public Class Source
        Inherits SourceBase
        Implements IOptiObjects.ISource, Interfaces.IOwner(Of Project)


        <NonSerialized>
        Private _Owner As Project

        <XmlIgnore>
        <JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Public ReadOnly Property Owner As Project Implements Interfaces.IOwner(Of Project).Owner
            Get
                Return _Owner
            End Get
        End Property

        Public Sub SetOwner(Owner As Project) Implements Interfaces.IOwner(Of Project).SetOwner
            _Owner = Owner
            ' Reading these list properties also creates any list that is missing, so after
            ' SetOwner all three lists exist.
            DoSetOwnerToList(Me, Me.Materials)
            DoSetOwnerToList(Me, Me.Blancs)
            DoSetOwnerToList(Me, Me.Cuts)
        End Sub


        Public Sub New()
            MyBase.New()
        End Sub


        Protected _Materials As MaterialLst
        ''' <summary>
        ''' Follows the ShouldSerialize{Name} convention, so serializers that honor it omit an empty
        ''' Materials list. The getter creates the list if needed, so Count is never read on
        ''' Nothing.
        ''' </summary>
        Private Function ShouldSerializeMaterials() As Boolean
            Return Materials.Count > 0
        End Function

        Public Property Materials As MaterialLst
            Get
                If _Materials Is Nothing Then _Materials = New MaterialLst
                Return _Materials
            End Get
            Set(Value As MaterialLst)
                SetValue(_Materials, Value)
            End Set
        End Property
        ''' <summary>
        ''' Bridges ISource.Materials. Reads hand out the MaterialLst itself. Writes succeed only if
        ''' the sequence is actually a MaterialLst, because the assignment converts it implicitly.
        ''' </summary>
        Private Property IOptiObjects_ISource_Materials As IEnumerable(Of IOptiObjects.IMaterial) Implements IOptiObjects.ISource.Materials
            Get
                Return Materials
            End Get
            Set(value As IEnumerable(Of IOptiObjects.IMaterial))
                Materials = value
            End Set
        End Property


        Protected _Protectors As ProtectorLst
        Private Function ShouldSerializeProtectors() As Boolean
            Return Protectors.Count > 0
        End Function

        Public Property Protectors As ProtectorLst
            Get
                If _Protectors Is Nothing Then _Protectors = New ProtectorLst
                Return _Protectors
            End Get
            Set(Value As ProtectorLst)
                SetValue(_Protectors, Value)
            End Set
        End Property


        Public Sub DoSetInfoValuesBeforeCalculation()

            FktInfoValues.SetInfoValues_RoZu(Me)

        End Sub


        Public Overrides Function ToString() As String
            Return $"{MyBase.ToString}, Ma={Materials.Count}"
        End Function

    End Class

End Namespace
