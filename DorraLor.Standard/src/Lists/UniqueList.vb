' Shadows Add and Insert so the list turns away an item that Contains already finds, using T's
' default equality, and reports this through a Boolean. AddRange sends each element through that
' Add. Calls made through a List(Of T) reference reach the base methods instead.
Imports System.ComponentModel

Namespace Lists
  <TypeConverterAttribute(GetType(DorraLor.TypeConverter.UniversalCollectionTypeConverter))>
  <Serializable>
  Public Class UniqueList(Of T)
    Inherits List(Of T)

    Public Overridable Shadows Function Add(Item As T) As Boolean

      If Contains(Item) Then Return False


      MyBase.Add(Item)
      Return True
    End Function


    ''' <summary>
    ''' Returns how many were added. For example, adding {1, 2, 2} to an empty list gives 2, because
    ''' each Add sees the items added before it.
    ''' </summary>
    Public Function AddRange(collection As IEnumerable(Of T)) As Integer


      Dim ret As Integer = 0
      For Each Item As T In collection
        If Add(Item) Then
          ret += 1
        End If
      Next

      Return ret
    End Function

    'Shadows overloads inherits from class
    Public Shadows Function Insert(index As Integer, item As T) As Boolean
      If Contains(item) Then Return False

      ' On an empty list the item goes through Add, so any index is accepted there. Otherwise
      ' MyBase.Insert checks the index range.
      If Me.Count = 0 Then
        'Null element möglich, erstmal prüfen
        Add(item)
        System.Diagnostics.Debug.Print("UniqueList.Insert - Count = 0 - wurde mit Add hinzugefügt")
      Else
        MyBase.Insert(index, item)
      End If
      Return True
    End Function

    Public Overrides Function ToString() As String
      Return Extensions.ExtensionsIList.ToStringLst(Me)
    End Function

  End Class

End Namespace
