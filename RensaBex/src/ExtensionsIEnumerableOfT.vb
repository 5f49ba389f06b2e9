' Adds FindFirst and two counters over sequences of SourceItem that skip entries whose Use flag is
' off.
Imports System.Runtime.CompilerServices

''' <summary>
''' Extension IEnumerable(Of T)
''' </summary>
Public Module ExtensionsIEnumerableOfT


    ''' <summary>
    ''' Linear scan that stops at the first match; if nothing matches it returns Std, which is
    ''' Nothing by default.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function FindFirst(Of T)(Lst As IEnumerable(Of T), Func As Func(Of T, Boolean), Optional Std As T = Nothing) As T
        For Each E As T In Lst
            If Func(E) Then Return E
        Next
        Return Std
    End Function


    ''' <summary>
    ''' Verwendungen zählen
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function CountUsedDistinct(Of T As Base.SourceItem)(Lst As IEnumerable(Of T)) As Integer
        CountUsedDistinct = 0
        For Each ROI As T In Lst
            If ROI.Use Then CountUsedDistinct += 1
        Next
    End Function

    ''' <summary>
    ''' Sums Count of used items: used items with Count 3 and 2 plus an unused item with Count 4
    ''' give 5, where CountUsedDistinct gives 2.
    ''' </summary>
    <Extension>
    Public Function CountUsedTotal(Of T As Base.SourceItem)(Lst As IEnumerable(Of T)) As Integer
        CountUsedTotal = 0
        For Each ROI As T In Lst
            If ROI.Use Then CountUsedTotal += ROI.Count
        Next
    End Function


End Module
