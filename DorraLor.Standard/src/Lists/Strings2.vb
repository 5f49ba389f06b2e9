' Holds pairs of texts and lists of them, with lookups by either text and joins into one string.
' Each lookup returns the first pair that matches exactly, or Nothing, and the Contains and
' GetText2ForText1 helpers build on those lookups.
Imports DorraLor.Extensions

Namespace Lists
<Serializable>
  Public Class Strings2List
    Inherits List(Of Strings2)

#Region "Add_Text"

    Public Function Add_Texte(Text1 As String, Text2 As String) As Strings2
      Dim Obj As New Strings2(Text1, Text2)
      Me.Add(Obj)
      Return Obj
    End Function

    Public Function Add_TexteAsci(Asci1 As Byte, Asci2 As Byte) As Strings2
      Dim Obj As New Strings2(Asci1.Chr, Asci2.Chr)
      Me.Add(Obj)
      Return Obj
    End Function

    Public Sub Add_Texte_PArr(ParamArray Texte() As String)
      Add_Texte_Arr(Texte)
    End Sub

    ''' <summary>
    ''' Takes the texts two at a time as Text1 and Text2, so {"a","1","b","2"} gives the pairs a/1
    ''' and b/2. It needs an even count, since the last step reads Texte(i + 1).
    ''' </summary>
    Public Sub Add_Texte_Arr(Texte() As String)
      For i As Integer = 0 To Texte.Length - 1 Step 2
        Add_Texte(Texte(i), Texte(i + 1))
      Next
    End Sub

#End Region


#Region "Hole_Text"

    ''' <summary>
    ''' Puts one pair per line, with lines split by vbCrLf and none after the last. With a tab, the
    ''' pairs a/1 and b/2 give "a&lt;tab&gt;1", a line break, then "b&lt;tab&gt;2".
    ''' </summary>
    Public Function Get_Text(Optional ByVal Trenn As String = vbTab) As String
      Dim Txt As String = ""
      For i As Integer = 0 To Me.Count - 1
        If i > 0 Then Txt += vbCrLf
        Txt += Me.Item(i).Get_Text(Trenn)
      Next
      Return Txt
    End Function


#Region "ItemByText1"

    Public Function Item_By_Text1(Text1 As String) As Strings2
      For Each obj As Strings2 In Me
        If obj.Text1 = Text1 Then Return obj
      Next
      Return Nothing
    End Function

#End Region

#Region "ItemByText2"

    Public Function Item_By_Text2(Text2 As String) As Strings2
      For Each Obj As Strings2 In Me
        If Obj.Text2 = Text2 Then Return Obj
      Next
      Return Nothing
    End Function

#End Region

    Public Function Contains_Text1(Text1 As String) As Boolean
      Return Item_By_Text1(Text1) IsNot Nothing
    End Function

    Public Function Contains_Text2(Text2 As String) As Boolean
      Return Item_By_Text2(Text2) IsNot Nothing
    End Function

    ''' <summary>
    ''' Adds Trenn only once Str is non-empty, so leading empty texts add no separator: Text1 values
    ''' "", "x", "y" give "x", Trenn, "y".
    ''' </summary>
    Public Function _Get_ToString(Text1 As Boolean, Optional ByVal Trenn As String = vbCrLf) As String
      Dim Str As String = ""
      For Each Obj As Strings2 In Me
        If Str <> "" Then Str += Trenn
        Str += If(Text1, Obj.Text1, Obj.Text2)
      Next
      Return Str
    End Function

    Public Function GetText1And2(SeparatorTexts As String, SeparatorItems As String) As String
      Dim Str As String = ""
      For Each Obj As Strings2 In Me
        If Str <> "" Then Str += SeparatorItems
        Str += Obj.Get_Text(SeparatorTexts)
      Next
      Return Str
    End Function

    Public Function Get_Strings(Text1 As Boolean) As List(Of String)
      Dim Lst As New List(Of String)
      For Each Obj As Strings2 In Me
        Lst.Add(If(Text1, Obj.Text1, Obj.Text2))
      Next
      Return Lst
    End Function

    ''' <summary>
    ''' Returns StdIfNotFound only when no pair has that Text1; a found pair whose Text2 is Nothing
    ''' returns Nothing.
    ''' </summary>
    Public Function GetText2ForText1(Text1 As String, StdIfNotFound As String) As String
      Dim O As Strings2 = Item_By_Text1(Text1)
      Return If(O Is Nothing, StdIfNotFound, O.Text2)
    End Function

#End Region

  End Class

  <Serializable>
Public Class Strings2
    Public ModeToString As Mode_ToString = Mode_ToString.GetText
    Public Property Text1 As String
    Public Property Text2 As String

    Public Sub New()
    End Sub

    Public Sub New(Text1 As String, Text2 As String)
      Me.Text1 = Text1
      Me.Text2 = Text2
    End Sub

#Region "Get_Text"

    Public Function Get_Text(Optional ByVal Trenn As String = vbTab) As String
      Return Text1 & Trenn & Text2
    End Function

#End Region

#Region "ToString"

    ''' <summary>
    ''' Value1 and Value2 give a single text. GetText, the field's default, gives Text1, then " - ",
    ''' then Text2.
    ''' </summary>
    Public Overrides Function ToString() As String
      Select Case ModeToString
        Case Mode_ToString.Value1
          Return Text1
        Case Mode_ToString.Value2
          Return Text2
        Case Else
          Return Get_Text(" - ")
      End Select
    End Function

#End Region

    Public Enum Mode_ToString
      Value1
      Value2
      GetText
    End Enum
  End Class
End Namespace
