Option Strict On
Option Explicit On
Imports System.Runtime.CompilerServices

Namespace Extensions


    Public Module ExtensionsArray

        ' (Seit NetCore2) noch nicht vorhanden.

        ''' <summary>
        ''' Fügt am Ende ein Item hinzu
        ''' </summary>
        ''' <param name="item">Der Wert des hinzuzufügdenen Items</param>
        <Extension()> Public Sub Add(Of T)(ByRef arr() As T, item As T)
            ' arr must not be Nothing, since its Length is read first, and every call copies the
            ' whole array.
            Array.Resize(arr, arr.Length + 1)
            arr(arr.Length - 1) = item
        End Sub

        ''' <summary>
        ''' Setzt allen bestehenden Itemd des Arrays einen Wert
        ''' </summary>
        <Extension()> Public Sub SetValueToAllItems(Of T)(ByRef arr() As T, ValueToSet As T)
            ' Fills in place, and an empty array stays unchanged.
            For i As Integer = 0 To arr.Length - 1
                arr(i) = ValueToSet
            Next
        End Sub

        ''' <summary>
        ''' Fügt am Ende ein Item hinzu.
        ''' </summary>
        ''' <param name="item">Der Wert des hinzuzufügdenen Items</param>
        <Extension()> Public Sub Add_New(Of T)(ByRef arr() As T, item As T)
            ' Behaves the same as Add.
            Array.Resize(arr, arr.Length + 1)
            arr(arr.Length - 1) = item
        End Sub

        ''' <summary>
        ''' Entfernt das letzte Item
        ''' </summary>
        <Extension()> Public Sub RemoveLast(Of T)(ByRef arr() As T)
            ' An empty array gives a length of -1, which Array.Resize rejects with an exception.
            Array.Resize(arr, arr.Length - 1)
        End Sub

        ''' <summary>
        ''' Fügt ein anderes Array an dieses an
        ''' </summary>
        <Extension()> Public Sub AddRange(Of T)(ByRef arr() As T, ArrayToAdd() As T)

            Dim n As Integer = arr.Length
            ' Neither array may be Nothing, and the new items follow the existing ones in their
            ' original order.
            Array.Resize(arr, arr.Length + ArrayToAdd.Length)
            For i As Integer = 0 To ArrayToAdd.Length - 1
                arr(n) = ArrayToAdd(i)
                n += 1
            Next

        End Sub

        <Extension()> Public Function ToListOfT(Of T)(Value As T()) As List(Of T)
            Dim L As New List(Of T)
            For Each Item As T In Value
                L.Add(Item)
            Next
            Return L
        End Function

        ''' <summary>
        ''' Entfernt Nothing-Objekte (Null) aus dem Array
        ''' </summary>
        ''' <param name="arr">Das Array dem Nothing-Objekte entfernt werden sollen</param>
        <Extension>
        Public Sub RemoveItemsNothing(Of T)(ByRef arr() As T)

            ' arr is replaced by a new array, so other references to the old array still see the
            ' Nothing items.
            Dim List As New List(Of T)

            ' For non-nullable value types Is Nothing is always False, so such arrays keep every
            ' item.
            For Each o As T In arr

                If o Is Nothing Then
                    ' Wird nicht in Liste übernommen
                Else
                    List.Add(o)
                End If
            Next

            ' Liste in Origial-Array zurückgeben
            arr = List.ToArray

        End Sub

        ''' <summary>
        ''' Trimmt ein Array von Text- Werten  (unter Berücksichtigung das das angegebene Array ein ByRef - Parameter ist)
        ''' </summary>
        <Extension()> Public Sub TrimOKLst(Array() As String)

            For i As Integer = 0 To Array.Count - 1
                ' Array here is the parameter itself, so SetValue writes into the caller's array
                ' even though it is passed ByVal.
                Array.SetValue(Array(i).TrimOk, i)
            Next

        End Sub


    End Module


End Namespace
