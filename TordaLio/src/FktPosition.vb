' Comparer that orders positions by Bottom, then by Left when the bottoms are equal.
Imports IOptiObjects
Imports rso = IOptiObjects
Friend Class FktPosition

  Friend Shared Function IsMostBottomLeft(ByVal P1 As rso.IPosition, ByVal P2 As rso.IPosition) As Integer

    Dim Ret As Integer

    Ret = P1.Bottom.CompareTo(P2.Bottom)
    If Ret = 0 Then Ret = P1.Left.CompareTo(P2.Left)

    Return Ret

  End Function

End Class
