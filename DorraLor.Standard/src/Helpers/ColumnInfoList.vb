' Caches column metadata per type and offers lookups over a list of columns. TypeColumnInfosDic
' builds a TypeColumnInfos the first time a type is requested, stores it under the type's full
' name, and raises ItemAdded for each insert made through its own Add. ColumnInfoList is a List of
' ColumnInfo with filters that return new ColumnInfoList instances, plus projections to name
' arrays, sets and maps.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DorraLor.Extensions

Namespace Helpers
''' <summary>
''' Sorted indexer with type as Key. This gives Access to saved ColumnInfos.
''' </summary>
Public Class TypeColumnInfosDic
    Inherits SortedDictionary(Of String, TypeColumnInfos)

    Public Function GetItemForType(Of T)() As TypeColumnInfos
        Return GetItemForType(GetType(T))
    End Function

    Public Function GetItemForType(Type As Type) As TypeColumnInfos

        Dim Key = TypeKey(Type)
        ' Lazy fill: the first request for a type builds and stores its entry, and later requests
        ' reuse the stored object.
        If Not ContainsKey(Key) Then AddType(Type)
        Return MyBase.Item(Key)
    End Function

    Private Sub AddType(Type As Type)
        Dim tc As New TypeColumnInfos(Type)
        Add(TypeKey(Type), tc)
    End Sub


    ''' <summary>
    ''' This shadows Add rather than overriding it, so an insert through a SortedDictionary-typed
    ''' reference skips ItemAdded. A duplicate key throws in MyBase.Add before the event is raised.
    ''' </summary>
    Public Overloads Sub Add(ByVal Key As String, ByVal Item As TypeColumnInfos)

        MyBase.Add(Key, Item)
        OnItemAdded(Key, Item)
    End Sub

    Public Event ItemAdded As EventHandler(Of ItemAddedEventArgs)

    Private Sub OnItemAdded(Key As String, TypeColumnInfos As TypeColumnInfos)
        RaiseEvent ItemAdded(Me, New ItemAddedEventArgs(Key, TypeColumnInfos))
    End Sub

    Public Class ItemAddedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Key As String
        Public ReadOnly Property TypeColumnInfos As TypeColumnInfos
        Friend Sub New(Key As String, TypeColumnInfos As TypeColumnInfos)
            Me.Key = Key
            Me.TypeColumnInfos = TypeColumnInfos
        End Sub
    End Class

    Private ReadOnly Property TypeKey(Type As Type) As String
        Get
            ' Types are keyed by FullName, so two types with the same full name share one entry.
            Return Type.FullName
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Me.ToStringLst()
    End Function

End Class

Public Class ColumnInfoList
    Inherits List(Of ColumnInfo)

    Public Function GetItemByFieldName(FieldName As String) As ColumnInfo
        Return Me.FindFirst(Function(x) x.FieldName = FieldName)
    End Function

    Public Overrides Function ToString() As String
        Return Me.ToStringLst()
    End Function

    Private _SortedFieldListpPropertyName As SortedSet(Of String)
    ''' <summary>
    ''' The set is built on the first read and then cached, so later changes to the list do not show
    ''' up. Assigning Nothing makes the next read rebuild it.
    ''' </summary>
    Public Property SortedFieldListpPropertyName As SortedSet(Of String)
        Get
            If _SortedFieldListpPropertyName Is Nothing Then
                _SortedFieldListpPropertyName = HoleSortedFieldListpPropertyName()
            End If
            Return _SortedFieldListpPropertyName
        End Get
        Set(ByVal Value As SortedSet(Of String))
            _SortedFieldListpPropertyName = Value
        End Set
    End Property


    Public Function HoleSortedFieldListpPropertyName() As SortedSet(Of String)
        Dim Schluessel As New SortedSet(Of String)
        ' Duplicate property names collapse into one entry because the result is a SortedSet.
        For Each Column As ColumnInfo In Me
            Schluessel.Add(Column.PropertyInfo.Name)
        Next
        Return Schluessel
    End Function


    Public Function GetAllFieldNames() As String()
        ' The array is sized from Count. For an empty list that is FieldNames(-1), which gives a
        ' zero-length array.
        Dim FieldNames(Count - 1) As String
        Dim i = 0
        For Each Column As ColumnInfo In Me
            FieldNames(i) = Column.FieldName
            i = i + 1
        Next
        Return FieldNames
    End Function

    Public Function GetItemsMitAttribut(AttributeType As Type) As ColumnInfoList
        Dim Liste As New ColumnInfoList
        ' Keeps the matching columns in the list's own order and does not copy them.
        For Each ColumnInfo As ColumnInfo In Me
            Dim Attribut As Attribute = ColumnInfo.PropertyInfo.GetFirstCustomAttribute(AttributeType, True)
            If Attribut IsNot Nothing Then
                Liste.Add(ColumnInfo)
            End If
        Next
        Return Liste
    End Function


#Region "Helper for Create TableModel fürs Client Side Paging"
    Private _OrderByColumns As List(Of ColumnInfo) = Nothing


#End Region


#Region "Sammel Methoden"
    Public Function GetDifferentBindingnames() As SortedDictionary(Of String, String)
        Dim Liste As New SortedDictionary(Of String, String)
        For Each x As ColumnInfo In Me
            ' Only renamed columns are recorded. For example, FieldName "Name" bound as
            ' "CustomerName" adds Name→CustomerName. A repeated FieldName makes Add throw.
            If x.FieldName <> x.BindingFieldName Then
                Liste.Add(x.FieldName, x.BindingFieldName)
            End If
        Next
        Return Liste
    End Function
#End Region

#Region "Creator"
    Function GetItemsWithFieldNames(Names As IEnumerable(Of String)) As ColumnInfoList
        Dim List As New ColumnInfoList
        ' The result keeps this list's order, not the order of Names.
        For Each ColumnInfo As ColumnInfo In Me
            If Names.Contains(ColumnInfo.FieldName, StringComparison.OrdinalIgnoreCase) Then
                List.Add(ColumnInfo)
            End If
        Next
        Return List
    End Function
#End Region

End Class
End Namespace
