' Maps each public property name of a type to its PropertyInfo. Values can then be read and
' written by name on CurrentTargetItem, and new instances of that type can be created.
Namespace Helpers
    Public Class TargetInfos
        Inherits SortedDictionary(Of String, Reflection.PropertyInfo)

        Public Property NewItemList As New List(Of Object)

        Public Sub New(TargetList As IList, Type As Type)
            Me.Type = Type
            Me.TargetList = TargetList

            For Each PropInfo In Type.GetProperties
                Add(PropInfo.Name, PropInfo)
            Next

        End Sub

        Public Property Type As Type

        Public Function GetNewItem() As Object
            Return Activator.CreateInstance(Type)
        End Function

        Public Property TargetList As IList
        Public Property CurrentTargetItem As Object = Nothing

        ''' <summary>
        ''' Shadows the dictionary's own indexer and returns the property's value instead of its
        ''' PropertyInfo; an unknown name throws KeyNotFoundException.
        ''' </summary>
        Default Public Property ItemValue(PropertyName As String) As Object
            Get
                Return MyBase.Item(PropertyName).GetValue(CurrentTargetItem)
            End Get
            Set(value As Object)
                MyBase.Item(PropertyName).SetValue(CurrentTargetItem, value)
            End Set
        End Property

    End Class
End Namespace
