' Wraps single characters with their byte code and pairs two wrappers to compare them. The pair
' lists can be split into pairs that match and pairs that differ.
Imports System.ComponentModel
Imports DorraLor.Extensions
Namespace Lists
<Serializable> _
Public Class CharHelper
  Public Property [Char] As Char

  Sub New()
  End Sub

  Sub New(ByVal [Char] As Char)
    Me.Char = [Char]
  End Sub

  Sub New(ByVal Asci As Byte)
    Me.Char = Asci.Chr()
  End Sub

  ''' <summary>
  ''' Computed from Char on every read, so it always follows the current character.
  ''' </summary>
  Public ReadOnly Property Asci As Byte
    Get
      Return Me.Char.Asc()
    End Get
  End Property

  ''' <summary>
  ''' If Asc yields 65 for 'A', this gives "'A', 65".
  ''' </summary>
  Public Overrides Function ToString() As String
    Return $"'{Me.Char}', {Asci}"
  End Function

End Class
<Serializable>
Public Class Char2Helper
  Public Property Char1 As CharHelper
  Public Property Char2 As CharHelper

  Sub New(ByVal Char1 As Char, ByVal Char2 As Char)
    Me.Char1 = New CharHelper(Char1)
    Me.Char2 = New CharHelper(Char2)
  End Sub

  Sub New(ByVal Asci1 As Byte, ByVal Asci2 As Byte)
    Char1 = New CharHelper(Asci1)
    Char2 = New CharHelper(Asci2)
  End Sub

  Public Overrides Function ToString() As String
    ' Verg stays empty for matching pairs, and ", *" marks a mismatch. For example, 'a' and 'b'
    ' render as "'a', …, 'b', …, *".
    Dim Verg = If(IsEqual(), "", ", *")

    Return $"{Char1.ToString}, {Char2.ToString}{Verg}"
  End Function

  Public Function IsEqual() As Boolean
    ' Object.Equals on the two boxed chars compares their values. It throws if Char1 or Char2 has
    ' been set to Nothing through the public setters.
    Return Object.Equals(Char1.Char, Char2.Char)
  End Function
End Class

<Serializable>
Public Class CharHelperList : Inherits List(Of CharHelper)

  Sub New()
  End Sub

  Public Sub New(ByVal CharLst As IEnumerable(Of Char))
    For Each [Char] As Char In CharLst
      Add(New CharHelper([Char]))
    Next
  End Sub
End Class

<Serializable>
Public Class Char2HelperList : Inherits List(Of Char2Helper)

  Sub New()
  End Sub

  ''' <summary>
  ''' Builds a new list and leaves this one unchanged. The new list shares the same Char2Helper
  ''' instances, so editing a pair in it also changes this list.
  ''' </summary>
  Public Function FindQuealChars() As Char2HelperList
    Dim Lst = New Char2HelperList

    Lst.AddRange(Me.Where(Function(x) x.IsEqual()))

    Return Lst
  End Function

  Public Function FindDifferentChars() As Char2HelperList
    Dim Lst = New Char2HelperList

    Lst.AddRange(Me.Where(Function(x) Not x.IsEqual()))

    Return Lst
  End Function

End Class

End Namespace
