Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsIPackage

    ''' <summary>
    ''' Both dimension checks defer to the package's Dimension, so the answer comes entirely from
    ''' there.
    ''' </summary>
    <Extension> Public Function IsDim1(Pg As IPackage) As Boolean
        Return Pg.Dimension.IsDim1
    End Function
    <Extension> Public Function IsDim2(Pg As IPackage) As Boolean
        Return Pg.Dimension.IsDim2
    End Function

    ''' <summary>
    ''' Totals each package's Count, e.g. packages with counts 3 and 4 give 7.
    ''' </summary>
    <Extension> Public Function GetCountTotal(Lst As IEnumerable(Of IPackage)) As Integer
        ' LINQ Sum over Count. An empty list gives 0.
        Return Lst.Sum(Function(x) x.Count)
    End Function

End Module
