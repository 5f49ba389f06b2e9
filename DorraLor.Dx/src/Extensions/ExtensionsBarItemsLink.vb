' Collects the distinct BarItem objects behind a sequence of bar item links, in first-seen order,
' so several links to one item yield one entry.
Imports DevExpress.XtraBars

Namespace Extensions
Public Module ExtensionsBarItemsLink
    <Runtime.CompilerServices.Extension()>
    Public Function GetBarItems(Value As IEnumerable(Of BarItemLink)) As List(Of BarItem)
        Dim ls As New List(Of BarItem)
        For Each It In Value
            If ls.Contains(It.Item) = False Then
                ls.Add(It.Item)
            End If
        Next
        Return ls
    End Function
End Module
End Namespace
