''' <summary>
''' Provides static guard and comparison helpers. One throws an info exception with a formatted
''' message for a missing value; the other evaluates a ConditionType between two values.
''' </summary>
Public Class FktCheck

    Public Shared Sub CheckOjbectIsNothing(obj As Object, was As String, Optional sErr As String = "{was} ist ungültig oder nicht gesetzt.")
        ' Each {was} placeholder in sErr is replaced by the was text and the result is trimmed. A
        ' custom message without the placeholder is used unchanged.
        If obj Is Nothing Then Throw New Ex.ExceptionInfo(sErr.Replace("{was}", was).Trim)
    End Sub

    Public Shared Function CheckCondition(Condition As En.Dx.ConditionType, Value1 As Object, Value2 As Object) As Boolean
        Select Case Condition
            Case En.Dx.ConditionType.Equal : Return Object.Equals(Value1, Value2)
            Case En.Dx.ConditionType.NotEqual : Return Not Object.Equals(Value1, Value2)
        End Select
        ' Values that do not implement IComparable throw InvalidCastException here. A Nothing
        ' value yields False, as do unlisted conditions.
        Dim compValue1 = CType(Value1, IComparable)
        Dim compValue2 = CType(Value2, IComparable)
        If compValue1 Is Nothing Then Return False
        If compValue2 Is Nothing Then Return False
        Select Case Condition
            Case En.Dx.ConditionType.Greater : Return compValue1.CompareTo(compValue2) > 0
            Case En.Dx.ConditionType.GreaterOrEqual : Return (compValue1.CompareTo(compValue2) > 0 OrElse Object.Equals(Value1, Value2))
            Case En.Dx.ConditionType.Less : Return compValue1.CompareTo(compValue2) < 0
            Case En.Dx.ConditionType.LessOrEqual : Return (compValue1.CompareTo(compValue2) < 0 OrElse Object.Equals(Value1, Value2))
        End Select
        Return False
    End Function

End Class
