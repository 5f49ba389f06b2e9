' Lookup helpers over lists and XPO collections of persistent objects: by integer key, by a
' predicate returning all matches or the first, and by the value of a named member. Each one scans
' in list order; the single-result ones return Nothing when no item matches.
Imports DevExpress.Xpo

Namespace Extensions
Public Module ExtensionsListOfXPBaseObject


    '''<summary>
    ''' Sucht innerhalb einer Collection nach einem Objekt mit Id gleich <paramref name="Id"/>.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function FindXpObjectById(Of T As XPBaseObject)(ByVal [List] As IList(Of T), Id As Integer) As T

        ' The key property name is read from the first element, so an empty list has to return
        ' early; every element is then assumed to share that key, and its value must convert to
        ' Integer through CInt.
        If [List].Count = 0 Then Return Nothing
        Return [List].FindFirst(Function(x As T) CInt(x.GetMemberValue([List](0).ClassInfo.KeyProperty.Name)) = Id)

    End Function


    <Runtime.CompilerServices.Extension()>
    Public Function FindXpObjectsByMatch(Of T As XPBaseObject)(ByVal [List] As IList(Of T), Match As Func(Of T, Boolean)) As List(Of T)

        Dim Res As New List(Of T)

        ' Always returns a new list, which is empty when nothing matches; the source list is left
        ' unchanged.
        For Each Item As T In [List]
            If Match(Item) Then Res.Add(Item)
        Next

        Return Res

    End Function


    <Runtime.CompilerServices.Extension()>
    Public Function FindFirstXpObjectsByMatch(Of T As XPBaseObject)(ByVal [List] As IList(Of T), Match As Func(Of T, Boolean)) As T

        For Each Item As T In [List]
            If Match(Item) Then Return Item
        Next
        Return Nothing

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function FindFirstXpObjectsByValue(Of T As XPBaseObject)(ByVal [List] As XPCollection(Of T), PropName As String, Value As Object) As T

        ' The member metadata is resolved once from the collection's class info and then reused
        ' for each item.
        Dim Member As Metadata.XPMemberInfo = [List].GetObjectClassInfo.GetMember(PropName)

        For Each Item As T In [List]
            Dim MemValue As Object = Member.GetValue(Item)
            ' Object.Equals treats two Nothing values as equal, so a Value of Nothing finds the
            ' first item whose member is Nothing.
            If Object.Equals(MemValue, Value) Then Return Item
        Next
        Return Nothing

    End Function
End Module
End Namespace
