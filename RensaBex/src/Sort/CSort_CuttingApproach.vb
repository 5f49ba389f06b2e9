Imports RensaBex.OptiObjects

Namespace Sort
    ''' <summary>
    ''' Sorts by Value in ascending order.
    ''' </summary>
    Friend Class CSort_CuttingApproach
        Implements IComparer(Of CuttingApproach)

        ''' <summary>
        ''' Neither argument may be Nothing, because Value is read from both; the sign of Value's
        ''' CompareTo result alone decides the order.
        ''' </summary>
        Public Overloads Function Compare(ByVal x As CuttingApproach, ByVal y As CuttingApproach) As Integer Implements Collections.Generic.IComparer(Of CuttingApproach).Compare
            ' For example, Values 3 and 5 give a negative result, so the approach with 3 sorts
            ' first.
            Return x.Value.CompareTo(y.Value)
        End Function
    End Class
End Namespace
