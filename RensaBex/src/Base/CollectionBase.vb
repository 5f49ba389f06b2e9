' Generic observable collections of items that raise change notifications, with two lookup
' variants. One sums the item counts and finds items by Id. The other finds items by string key.
' Both lookups scan the items in order and return the first match, or Nothing when none matches.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace Base
    <TypeConverter(GetType(TypeConverter.UniversalCollectionTypeConverter)), Serializable()>
    Public Class CollectionBase(Of T As INotifyPropertyChanged)
        Inherits ObservableCollection(Of T)

        Public Overrides Function ToString() As String
            Return $"Count={Me.Count}"
        End Function
    End Class

    <Serializable()>
    Public Class CollectionBaseSourceItems(Of T As SourceItem)
        Inherits CollectionBase(Of T)
        Public Function GetCountTotal() As Integer

            Dim nCount As Integer = 0
            ' An empty collection gives 0.
            For Each Item As T In Me
                nCount += Item.Count
            Next
            Return nCount
        End Function
        Public Function ItemById(Id As Integer) As T
            ' When several items share an Id, the one earliest in collection order is returned.
            ItemById = Me.Where(Function(x) x.Id = Id).FirstOrDefault
        End Function
    End Class

    <Serializable()>
    Public Class CollectionBaseKey(Of T As KeyTag)
        Inherits CollectionBase(Of T)
        Public Function ItemByKey(Key As String) As T
            For Each Item As T In Me
                ' VB string equality treats Nothing and "" as equal, so ItemByKey(Nothing) matches
                ' the first item whose key is unset.
                If Item.Key = Key Then
                    Return Item
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
