' Provides a property-grid descriptor that stands for one collection item;
' UniversalCollectionTypeConverter creates it with an index caption. It ignores the component it
' is asked about and returns the stored item. It refuses reset and value replacement, and it
' reports the item's runtime type as both component and property type.
Imports System.ComponentModel

Namespace TypeConverter

    Public Class UniversalCollectionPropertyDescriptor
        Inherits PropertyDescriptor

        Private mcaption As String
        Private msource As Object

        Public Sub New(ByVal source As Object, ByVal caption As String)
            ' The caption doubles as the property name. NotifyParentProperty(True) tells the grid
            ' to refresh the parent when this entry changes.
            MyBase.New(caption, New Attribute() {New NotifyParentPropertyAttribute(True)})

            Me.msource = source
            Me.mcaption = caption
        End Sub


        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return Me.Source
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        ''' <summary>
        ''' SetValue and ResetValue both do nothing, so the grid cannot swap out the item itself.
        ''' </summary>
        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Protected ReadOnly Property Caption() As String
            Get
                Return Me.mcaption
            End Get
        End Property

        Public Overrides ReadOnly Property Category() As String
            Get
                Return "Item"
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                ' Requires a source that is not Nothing, because GetType is called on it.
                Return Me.Source.GetType
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return Me.Source.GetType
            End Get
        End Property

        Protected ReadOnly Property Source() As Object
            Get
                Return Me.msource
            End Get
        End Property

    End Class
End Namespace
