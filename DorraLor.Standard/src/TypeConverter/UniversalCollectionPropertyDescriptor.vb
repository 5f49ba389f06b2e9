' Lets a property grid show each entry of a list as its own row. Each descriptor holds one item
' and the row label it was created with. GetValue returns that item whatever component is passed,
' while SetValue and ResetValue do nothing, so edits reach only the item's own nested properties
' and never replace the list entry. UniversalCollectionTypeConverter.GetProperties creates one
' descriptor per list element.
Imports System.ComponentModel

Namespace TypeConverter

    Public Class UniversalCollectionPropertyDescriptor
        Inherits PropertyDescriptor

#Region "Fields"

        Private mcaption As String
        Private msource As Object

#End Region 'Fields

#Region "Constructors"

        Public Sub New(source As Object, caption As String)
            ' The label becomes the descriptor's Name, and NotifyParentProperty(True) marks
            ' changes to this row as changes to the owning list property.
            MyBase.New(caption, {New NotifyParentPropertyAttribute(True)})
            msource = source
            mcaption = caption
        End Sub

#End Region 'Constructors

#Region "Methods"

        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' The component argument is ignored, because the value is the item captured in the
        ''' constructor.
        ''' </summary>
        Public Overrides Function GetValue(component As Object) As Object
            Return Source
        End Function

        Public Overrides Sub ResetValue(component As Object)
        End Sub

        ''' <summary>
        ''' Assignments are discarded, so IsReadOnly being False lets the grid edit only inside the
        ''' item.
        ''' </summary>
        Public Overrides Sub SetValue(component As Object, value As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return False
        End Function

#End Region 'Methods

#Region "Properties"

        Protected ReadOnly Property Caption As String
            Get
                Return mcaption
            End Get
        End Property

        ''' <summary>
        ''' Every item row is placed under the same "Item" category.
        ''' </summary>
        Public Overrides ReadOnly Property Category As String
            Get
                Return "Item"
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                ' ComponentType and PropertyType both use the item's runtime type, not a declared
                ' type, or Object when the item is null.
                Return If(Source Is Nothing, GetType(Object), Source.GetType)
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return If(Source Is Nothing, GetType(Object), Source.GetType)
            End Get
        End Property

        Protected ReadOnly Property Source As Object
            Get
                Return msource
            End Get
        End Property

#End Region 'Properties

    End Class

End Namespace
