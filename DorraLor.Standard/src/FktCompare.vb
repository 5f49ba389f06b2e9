' Null-tolerant comparison of two IComparable values, with an overload that reverses the ascending
' result for a descending sort order.
Imports DorraLor.Extensions

Public Class FktCompare

    Public Shared Function CompareValues(V1 As IComparable, V2 As IComparable, SortOrder As En.SortOrder) As Integer
        Dim tmpRet = CompareValues(V1, V2)
        If SortOrder = En.SortOrder.Desc Then tmpRet = tmpRet.Invers
        Return tmpRet
    End Function
    Public Shared Function CompareValues(V1 As IComparable, V2 As IComparable) As Integer
        ' Nothing sorts before any value, and two Nothing values compare equal.
        If V1 Is Nothing Then
            Return If(V2 Is Nothing, 0, -1)
        Else
            If V2 Is Nothing Then Return 1
            Return V1.CompareTo(V2)
        End If
    End Function

End Class
