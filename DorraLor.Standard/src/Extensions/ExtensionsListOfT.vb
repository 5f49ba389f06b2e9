' Sorts a List in place by wrapping a key selector or a two-argument compare function in a
' comparer from DorraLor.Helpers.Comparer and passing it to List.Sort. List.Sort is not stable, so
' equal items may change order.
Namespace Extensions
Public Module ExtensionsListOfT

#Region "Sort"

    <System.Runtime.CompilerServices.Extension()>
    Public Sub SortItems(Of tItemsToCompare)(List As List(Of tItemsToCompare), FuncGetCompareValue As Func(Of tItemsToCompare, IComparable))
        Dim Comparer As New DorraLor.Helpers.Comparer.FunctionComparer1Value(Of tItemsToCompare)(FuncGetCompareValue)
        List.Sort(Comparer)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub SortItems(Of tItemsToCompare)(List As List(Of tItemsToCompare), FuncGetCompareValue As Func(Of tItemsToCompare, tItemsToCompare, Integer))
        Dim Comparer As New DorraLor.Helpers.Comparer.FunctionComparer2Values(Of tItemsToCompare)(FuncGetCompareValue)
        List.Sort(Comparer)
    End Sub

#End Region


End Module
End Namespace
