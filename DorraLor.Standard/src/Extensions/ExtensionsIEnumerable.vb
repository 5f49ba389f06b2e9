' Extension helpers over IEnumerable sequences. They filter, project, cast, join into text,
' aggregate numeric values, find minimum or maximum items and detect duplicates. Most helpers
' enumerate the source exactly once and return a new List or array, so later changes to the source
' do not affect the result. FirstOrNothing enumerates twice. Differenz re-enumerates its second
' argument for every item of the first. Aggregation reads values either through TypeDescriptor
' property lookup by name or through a caller-supplied Func. ItemExistInList is built on
' FindFirst, and FindFirstOfT without a predicate is built on FindAllOfT.
#Region " Imports "

Imports System.Linq
Imports System.ComponentModel

#End Region 'Imports

Namespace Extensions

    Public Module ExtensionsIEnumerable


#Region " AsListOfTypeT "

        <System.Runtime.CompilerServices.Extension()> _
        Public Function AsListOfT(Of T)(value As System.Collections.IEnumerable) As List(Of T)
            Dim lst As New List(Of T)
            For Each item In value
                ' DirectCast needs each element to be a T. Any other element throws
                ' InvalidCastException partway through the loop.
                lst.Add(DirectCast(item, T))
            Next
            Return lst
        End Function

#End Region 'AsListOfTypeT


#Region " ToText "

        ''' <summary>
        ''' The separator is added only once Res is non-empty. {"a","","b"} gives
        ''' "a"&amp;Trenn&amp;Trenn&amp;"b" when OnlyNotEmpty is False, and "a"&amp;Trenn&amp;"b"
        ''' when it is True.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()> _
        Function ToText(Value As IEnumerable(Of String), Optional Trenn As String = vbCrLf, Optional OnlyNotEmpty As Boolean = False) As String
            Dim Res As String = ""
            For Each Item As String In Value
                Dim OK As Boolean = Not OnlyNotEmpty
                If Not OK Then OK = Item <> String.Empty
                If OK Then
                    If Res <> String.Empty Then
                        Res &= Trenn
                    End If
                    Res &= Item
                End If
            Next
            Return Res
        End Function

#End Region 'ToText

#Region " Differenz ... "

        ''' <summary>
        ''' Keeps the order and duplicates of first and drops every item that second contains, using
        ''' default equality. second is enumerated again for each item, so a lazy query there is
        ''' re-evaluated every time.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()> _
        Function Differenz(Of TSource)(
       ByVal first As IEnumerable(Of TSource),
       ByVal second As IEnumerable(Of TSource)) _
 As IEnumerable(Of TSource)
            Dim Lst As New List(Of TSource)
            For Each Item As TSource In first
                If Not second.Contains(Item) Then
                    Lst.Add(Item)
                End If
            Next
            Return Lst.ToArray
        End Function

#End Region 'Differenz ...

#Region " FindAll , FindFirst , GetNewList , GetNewListFromItemFunc , FirstOrNothing , FindAllOfT , FindFirstType "

        <System.Runtime.CompilerServices.Extension()> _
        Function FindAll(Of TSource)(Items As IEnumerable(Of TSource), Match As Func(Of TSource, Boolean)) As List(Of TSource)
            Dim Lst As New List(Of TSource)
            For Each Item In Items
                If Match(Item) Then
                    Lst.Add(Item)
                End If
            Next
            Return Lst
        End Function

        ''' <summary>
        ''' Returns the first match, or Nothing (the default of TSource) when no element matches.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()> _
        Function FindFirst(Of TSource)(Items As IEnumerable(Of TSource), Match As Func(Of TSource, Boolean)) As TSource
            For Each Item In Items
                If Match(Item) Then
                    Return Item
                End If
            Next
            Return Nothing
        End Function

        <System.Runtime.CompilerServices.Extension()> _
        Function FindFirstOfT(Of TSource)(Items As IEnumerable(Of TSource), Match As Func(Of TSource, Boolean)) As TSource
            For Each Item In Items
                If Match(Item) Then
                    Return Item
                End If
            Next
            Return Nothing
        End Function

        <System.Runtime.CompilerServices.Extension()> _
        Public Function FindAllOfT(Of tFind)(
        Items As System.Collections.IEnumerable,
        Optional FirstOnly As Boolean = False) As List(Of tFind)
            Dim Lst As New List(Of tFind)
            Dim tLookFor As Type = GetType(tFind)
            For Each item In Items
                If item IsNot Nothing Then
                    ' IsAssignableFrom also accepts derived types and interface implementations.
                    ' Nothing elements were already skipped on the line above.
                    If tLookFor.IsAssignableFrom(item.GetType) Then
                        Lst.Add(CType(item, tFind))
                    End If
                End If
            Next
            Return Lst
        End Function


        <System.Runtime.CompilerServices.Extension()> _
        Public Function FindFirstOfT(Of tFind)(
        Items As System.Collections.IEnumerable) As tFind
            ' Takes the first element of the filtered list, so an element that is not a tFind
            ' never reaches the caller.
            Dim Tmp As List(Of tFind) = ExtensionsIEnumerable.FindAllOfT(Of tFind)(Items, True)
            If Tmp.Count = 0 Then Return Nothing
            Return Tmp(0)
        End Function

        <System.Runtime.CompilerServices.Extension()> _
        Public Function FindFirstOfT(Of tItem)(
        Items As System.Collections.IEnumerable,
        Match As Func(Of tItem, Boolean)) As tItem
            ' Each element is cast to tItem as it is read. An element of another type throws
            ' InvalidCastException before Match is called on it.
            For Each item As tItem In Items
                If Match(item) Then
                    Return item
                End If
            Next
            Return Nothing
        End Function

        <System.Runtime.CompilerServices.Extension()> _
        Public Function GetNewList(Of tSource, tResultItem)(
                Items As IEnumerable(Of tSource),
                Match As Func(Of tSource, tResultItem)) As List(Of tResultItem)
            Dim Lst As New List(Of tResultItem)
            For Each item As tSource In Items
                Lst.Add(Match(item))
            Next
            Return Lst
        End Function

        <System.Runtime.CompilerServices.Extension()> _
        Public Function FirstOrNothingAs(Of tItem)(Items As IEnumerable(Of tItem)) As tItem
            Return DirectCast(ExtensionsIEnumerable.FirstOrNothing(Items), tItem)
        End Function


        ''' <summary>
        ''' The loop only tests whether at least one element exists. The first element is then
        ''' fetched by a second enumeration through Cast and ElementAtOrDefault, and an empty source
        ''' gives Nothing.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()> _
        Public Function FirstOrNothing(Items As System.Collections.IEnumerable) As Object
            Dim index As Integer = -1
            For Each o In Items
                index += 1
                Exit For
            Next
            If index = -1 Then
                Return Nothing
            Else
                Return Items.Cast(Of Object).ElementAtOrDefault(0)
            End If
        End Function


        <System.Runtime.CompilerServices.Extension()> _
        Public Function GetNewListFromItemFunc(Of TSource, tRes)(
                Items As IEnumerable(Of TSource),
                GetListItemResult As Func(Of TSource, tRes)) As List(Of tRes)
            Dim Lst As New List(Of tRes)
            For Each item As TSource In Items
                Lst.Add(GetListItemResult(item))
            Next
            Return Lst
        End Function

        <System.Runtime.CompilerServices.Extension()> _
        Public Function GetNewListFromItemsWithType(Of T)(Items As System.Collections.IEnumerable) As List(Of T)
            Dim Lst As New List(Of T)
            For Each Item As Object In Items
                ' TypeOf on Nothing is False, so Nothing elements are never added.
                If TypeOf Item Is T Then
                    Lst.Add(CType(Item, T))
                End If
            Next
            Return Lst
        End Function

#End Region 'FindAll , FindFirst , GetNewList , GetNewListFromItemFunc , FirstOrNothing , FindAllOfT , FindFirstType

#Region " DoAction "

        <System.Runtime.CompilerServices.Extension()> _
       Sub DoAction(Of T)(Items As IEnumerable(Of T), Action As Action(Of T))
            For Each Item As T In Items
                Action(Item)
            Next
        End Sub

#End Region 'DoAction

#Region " GetAggregatValue , GetAggregatValueItem "

        ''' <summary>
        ''' The PropertyDescriptor is resolved from the first item only, so every item must expose
        ''' PropertyToAggregate. An unknown name leaves Prop as Nothing, and Prop.GetValue then
        ''' throws. An empty list returns 0 for every function except AVG, where 0 / 0 gives NaN.
        ''' MIN over values 3, 5, 1 starts at Double.MaxValue and ends at 1. AVG over the same
        ''' values gives 9 / 3 = 3.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()> _
        Function GetAggregatValue(Lst As IEnumerable, AggregatFunction As DorraLor.En.Aggregat, PropertyToAggregate As String) As Double
            Dim Result As Double = 0
            Dim Cnt As Integer = 0
            Dim Prop As PropertyDescriptor = Nothing
            For Each Item In Lst
                Dim V As Object
                If Prop Is Nothing Then
                    Dim Props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Item)
                    Prop = Props(PropertyToAggregate)

                    '                   ► MIN                   MAX
                    '► AVG ► SUM            |                       |                       ► COUNT

                    Select Case AggregatFunction
                        Case En.Aggregat.MAX
                            ' The MIN and MAX start values are set on the first item, so the first
                            ' real value always replaces them.
                            Result = Double.MinValue
                        Case En.Aggregat.MIN
                            Result = Double.MaxValue
                    End Select
                End If
                V = Prop.GetValue(Item)
                Select Case AggregatFunction
                    Case En.Aggregat.SUM, En.Aggregat.AVG
                        ' CDbl turns a Nothing property value into 0, so such items still count
                        ' toward the sum and the average divisor.
                        Result += CDbl(V)
                    Case En.Aggregat.MAX
                        Dim Tmp As Double = CDbl(V)
                        If Result < Tmp Then Result = Tmp
                    Case En.Aggregat.MIN
                        Dim Tmp As Double = CDbl(V)
                        If Result > Tmp Then Result = Tmp
                    Case En.Aggregat.COUNT
                        Result += 1
                End Select
                Cnt += 1
            Next
            Select Case AggregatFunction
                Case En.Aggregat.AVG
                    Result /= Cnt
            End Select
            Return Result
        End Function


        <System.Runtime.CompilerServices.Extension()> _
        Public Function GetAggregatValueItem(Of T)(
                Lst As IEnumerable(Of T),
                AggregatFunction As DorraLor.En.Aggregat,
                Func As Func(Of T, Double), Optional ValueForEmptyList As Double = 0
        ) As Double
            ' An empty or Nothing list returns ValueForEmptyList before any division, so AVG never
            ' divides by zero here.
            If Lst Is Nothing OrElse Lst.Count = 0 Then Return ValueForEmptyList
            Dim Result As Double = 0
            Dim Cnt As Integer = 0

            '                   ► MIN                   MAX
            '► AVG ► SUM            |                       |                       ► COUNT
            Select Case AggregatFunction
                Case En.Aggregat.MAX
                    Result = Double.MinValue
                Case En.Aggregat.MIN
                    Result = Double.MaxValue
            End Select
            For Each Item As T In Lst
                Dim V As Double = Func(Item)
                Select Case AggregatFunction
                    Case En.Aggregat.SUM, En.Aggregat.AVG
                        Result += V
                    Case En.Aggregat.MAX
                        If Result < V Then Result = V
                    Case En.Aggregat.MIN
                        If Result > V Then Result = V
                    Case En.Aggregat.COUNT
                        Result += 1
                End Select
                Cnt += 1
            Next
            Select Case AggregatFunction
                Case En.Aggregat.AVG
                    Result /= Cnt
            End Select
            Return Result
        End Function

#End Region 'GetAggregatValue

#Region " GetItemWithMinValue, GetItemWithMaxValue "

        <System.Runtime.CompilerServices.Extension()> _
        Public Function GetItemWithMinValue(Of T)(
                Lst As IEnumerable(Of T),
                Func As Func(Of T, Double)
        ) As T
            ' The comparison is strict, so on ties the earliest item wins. A NaN value never
            ' passes the test. If no item qualifies, including when the list is empty, Nothing is
            ' returned.
            Dim Result As Double = Double.MaxValue
            Dim ResultItem As T
            ResultItem = Nothing
            For Each Item As T In Lst
                Dim V As Double = Func(Item)
                If V < Result Then
                    Result = V
                    ResultItem = Item
                End If
            Next
            Return ResultItem
        End Function


        <System.Runtime.CompilerServices.Extension()> _
        Public Function GetItemWithMaxValue(Of T)(
                Lst As IEnumerable(Of T),
                Func As Func(Of T, Double)
        ) As T
            ' The comparison mirrors the minimum search. The first of equal maxima is kept, and an
            ' empty list returns Nothing.
            Dim Result As Double = Double.MinValue
            Dim ResultItem As T
            ResultItem = Nothing
            For Each Item As T In Lst
                Dim V As Double = Func(Item)
                If V > Result Then
                    Result = V
                    ResultItem = Item
                End If
            Next
            Return ResultItem
        End Function

#End Region 'GetItemWithMinValue, GetItemWithMaxValue

#Region " Konvertierung "

        <System.Runtime.CompilerServices.Extension()> _
        Public Function ToListOfT(Of T)(Value As System.Collections.IEnumerable) _
                As System.Collections.Generic.List(Of T)
            Dim Result As New System.Collections.Generic.List(Of T)
            For Each Item In Value
                Result.Add(CType(Item, T))
            Next
            Return Result
        End Function


        <System.Runtime.CompilerServices.Extension()> _
        Public Sub ForEachObject(Value As System.Collections.IEnumerable, action As Action(Of Object))
            For Each Item In Value
                action(Item)
            Next
        End Sub

#End Region 'Konvertierung

#Region " HasDuplicate "

        <System.Runtime.CompilerServices.Extension()> _
        Function HasDuplicate(Of T)(source As IEnumerable(Of T), ByRef firstDuplicate As T) As Boolean
            ' Uses the default equality comparer of T. For {1, 2, 1, 3} it stops at the second 1,
            ' sets firstDuplicate to 1 and returns True. When False is returned, firstDuplicate is
            ' left unchanged.
            Dim seenSoFar As New HashSet(Of T)()
            For Each item As T In source
                If Not seenSoFar.Add(item) Then
                    firstDuplicate = item
                    Return True
                End If
            Next
            Return False
        End Function

#End Region 'HasDuplicate

#Region " ItemExistInList "

        <System.Runtime.CompilerServices.Extension()> _
        Public Function ItemExistInList(Of tItem As Class)(List As IEnumerable(Of tItem),
                                                        Match As Func(Of tItem, Boolean),
                                                        ItemsErlaubt As IEnumerable(Of tItem)
    ) As Boolean
            ' Only the first match is checked against ItemsErlaubt. If that first match is
            ' allowed, the result is False even when a later, non-allowed item also matches.
            Dim FirstMatch As tItem = ExtensionsIEnumerable.FindFirst(Of tItem)(List, Match)
            If FirstMatch Is Nothing Then Return False
            If ItemsErlaubt.Contains(FirstMatch) Then Return False
            Return True
        End Function

#End Region 'ItemExistInList

#Region " GetTextToStrings , Count , ToStringLst "

        <System.Runtime.CompilerServices.Extension()> _
        Function GetTextToStrings(Values As System.Collections.IEnumerable, Optional Trenn As String = ";") As String
            Dim txt As String = ""
            Dim Cnt As Integer = 0
            For Each V In Values
                ' The separator is placed between items only, so three items give two separators
                ' and an empty source gives "".
                If Cnt > 0 Then txt &= Trenn
                txt &= ExtensionsObject.ToStringOb(V, "Nothing")
                Cnt += 1
            Next
            Return txt
        End Function


        <System.Runtime.CompilerServices.Extension()> _
        Function Count(Values As System.Collections.IEnumerable) As Integer
            ' The enumerator is driven by hand here rather than with For Each. The Finally block
            ' therefore disposes it explicitly when it implements IDisposable, even if MoveNext
            ' throws.
            Dim e As System.Collections.IEnumerator = Values.GetEnumerator
            Dim Cnt As Integer = 0
            Try
                Do While e.MoveNext
                    Cnt += 1
                Loop
            Finally
                Dim d As IDisposable = TryCast(e, IDisposable)
                If d IsNot Nothing Then d.Dispose()
            End Try
            Return Cnt
        End Function

        <System.Runtime.CompilerServices.Extension()> _
        Function ToStringLst(Values As System.Collections.IEnumerable) As String
            ' Returns the element count as text, so a three-element source yields "3".
            Return Values.Count.ToString
        End Function

#End Region 'GetTextToStrings , Count , ToStringLst

    End Module

End Namespace
