' Represents leftover pieces of a packing pattern. Rest takes its placement from Position and adds
' waste and parameter flags and a number on the package; RestLst is its collection, and the owning
' Package is a back-reference that is not serialized.
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.Attributes
Imports RensaBex.Base.ObjectBase
Imports RensaBex.Interfaces

Namespace OptiObjects
    <Serializable>
    Public Class RestLst
        Inherits Base.CollectionBaseIdTag(Of Rest)

        Public Sub New()
        End Sub
    End Class

    <Serializable>
    <VarInfoClass("RE")>
    Public Class Rest
        Inherits Position
        Implements IRest, IOwner(Of Package)

        Public Sub New()
        End Sub


#Region "Eigenschaften"

        Public Property IsWaste As Boolean Implements IRest.IsWaste
        Public Property IsAccordingToParameters As Boolean Implements IRest.IsAccordingToParameters
        <VarInfo("NrPg", TypFormatEnum.Ganzzahl)>
        Public Property NumberOnPackage As Integer Implements IRest.NumberOnPackage

        Public Function Clone() As Rest
            ' MemberwiseClone copies every field, including the owner reference and the inherited
            ' Position fields, so the clone reports the same owning Package.
            Return Me.MemberwiseClone
        End Function

#End Region
        ''' <summary>
        ''' Nothing after loading until SetOwner is called again.
        ''' </summary>
        <NonSerialized()>
        Private _Owner As Package
        <XmlIgnore(), JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Public ReadOnly Property Owner() As Package Implements IOwner(Of Package).Owner
            Get
                Return Me._Owner
            End Get
        End Property
        Public Sub SetOwner(Owner As Package) Implements IOwner(Of Package).SetOwner
            Me._Owner = Owner
        End Sub


    End Class
End Namespace
