Imports System.ComponentModel

''' <summary>
''' A <see cref="PropertyDescriptor"/> for elements in Lists.
''' </summary>
Public Class UniversalCollectionPropertyDescriptor
    Inherits PropertyDescriptor
    Private mcaption As String
    Private msource As Object

    ''' <summary>
    ''' Creates a new </summary>
    ''' <param name="source">The underlying object.</param>
    ''' <param name="caption">The caption for this wrapper to display in <see cref="PropertyGrid"/>.</param>
    Public Sub New(ByVal source As Object, ByVal caption As String)
        ' The caption is also used as the descriptor name, so it has to be unique within one list.
        ' The converter's index prefix makes it unique. NotifyParentProperty makes the grid
        ' refresh the parent when an item's property changes.
        MyBase.New(caption, New Attribute() {New NotifyParentPropertyAttribute(True)})
Me.msource = source
        Me.mcaption = caption
    End Sub

    ' Any sort of changes to the object should be handled by
    ' the container holding the PropertyDescriptor collection.
    Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
        Return False
    End Function

    Public Overrides Function GetValue(ByVal component As Object) As Object
        ' component is ignored, and the wrapped item is always returned.
        Return msource
    End Function

    Public Overrides Sub ResetValue(ByVal component As Object)
    End Sub

    ''' <summary>
    ''' Assignments from the grid are dropped. Only the item's own properties can be edited through
    ''' this descriptor.
    ''' </summary>
    Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
    End Sub

    Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
        Return False
    End Function

    Protected ReadOnly Property Caption As String
        Get
            Return Me.mcaption
        End Get
    End Property

    Public Overrides ReadOnly Property Category As String
        Get
            Return "Item"
        End Get
    End Property

    Public Overrides ReadOnly Property ComponentType As Type
        Get
            ' source may be Nothing, in which case both type properties report Object.
            Return If(msource Is Nothing, GetType(Object), msource.GetType())
        End Get
    End Property

    Public Overrides ReadOnly Property IsReadOnly As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property PropertyType As Type
        Get
            Return If(msource Is Nothing, GetType(Object), msource.GetType())
        End Get
    End Property

    Protected ReadOnly Property Source As Object
        Get
            Return msource
        End Get
    End Property
End Class
