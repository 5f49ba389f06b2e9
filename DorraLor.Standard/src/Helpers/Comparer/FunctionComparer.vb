' Adapts delegates to IComparer, so collections can be sorted without writing a comparer class.
' FunctionComparer1Value projects each item to an IComparable key and compares the keys.
' FunctionComparer2Values hands both items to a caller-supplied comparison function and returns
' its result.
Namespace Helpers.Comparer

Public Class FunctionComparer1Value(Of tItemsToCompare)
    Implements IComparer(Of tItemsToCompare)

    Private FuncGetCompareValue As Func(Of tItemsToCompare, IComparable)


    Public Sub New(ByVal FuncGetCompareValue As Func(Of tItemsToCompare, IComparable))
        Me.FuncGetCompareValue = FuncGetCompareValue
    End Sub

    Function Compare(x As tItemsToCompare, y As tItemsToCompare) As Integer Implements IComparer(Of tItemsToCompare).Compare
        Dim CompValueX As IComparable = FuncGetCompareValue.Invoke(x)

        ' If x yields Nothing, x sorts first, unless y's key is also Nothing, in which case the
        ' two are equal.
        If CompValueX Is Nothing Then Return If(FuncGetCompareValue.Invoke(y) Is Nothing, 0, -1)

        Dim CompValueY As IComparable = FuncGetCompareValue.Invoke(y)

        ' When only y's key is Nothing, the result comes from the key type's CompareTo. String and
        ' the numeric types return a positive value there, so Nothing keys still sort first.
        Return CompValueX.CompareTo(CompValueY)
    End Function

End Class

Public Class FunctionComparer2Values(Of tItemsToCompare)
    Implements IComparer(Of tItemsToCompare)

    Private FuncGetCompareValue As Func(Of tItemsToCompare, tItemsToCompare, Integer)


    Public Sub New(ByVal FuncGetCompareValue As Func(Of tItemsToCompare, tItemsToCompare, Integer))
        Me.FuncGetCompareValue = FuncGetCompareValue
    End Sub

    Public Function Compare(x As tItemsToCompare, y As tItemsToCompare) As Integer Implements IComparer(Of tItemsToCompare).Compare
        Return FuncGetCompareValue.Invoke(x, y)
    End Function

End Class
End Namespace
