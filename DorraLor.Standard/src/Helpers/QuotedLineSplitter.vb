' Splits one line at a separator character, but ignores separators that fall inside quotes. A
' first pass records each separator position while tracking which quote character is open. A
' second pass cuts the substrings between those positions. Quote characters stay in the fields, so
' a;"b;c";d gives a, "b;c" and d. A trailing empty field is dropped: a;b; gives a and b, and an
' empty line gives an empty list.
Option Strict On
Option Explicit On

Imports System.Text

Namespace Helpers
Public Class QuotedLineSplitter
    ''' <summary>
    ''' Holds one open/closed flag per quote character. Duplicate quote characters make Add throw in
    ''' the constructor.
    ''' </summary>
    Private Class QuoteActivLst
        Inherits SortedDictionary(Of Char, Boolean)

        Public Sub New(ByVal QuoteChars As IEnumerable(Of Char))
            For Each c As Char In QuoteChars
                Add(c, False)
            Next
        End Sub

        ''' <summary>
        ''' True while any quote is open. The toggle rule allows at most one flag to be set at a
        ''' time.
        ''' </summary>
        Public Function GetActivTotal() As Boolean
            For Each Activ As Boolean In Values
                If Activ Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class

    '-------------------------------------------------------------------------
    Public Property QuoteChars() As IEnumerable(Of Char) = New Char() {""""c, "'"c}
    Public Property Separator() As Char = ";"c

    '-------------------------------------------------------------------------
    Public Shared Function SplitLine(ByVal Line As String, Optional ByVal Separator As Char = ";"c, Optional ByVal QuoteChars As IEnumerable(Of Char) = Nothing) As List(Of String)
        Dim QS As New QuotedLineSplitter
        QS.Separator = Separator
        If QuoteChars Is Nothing = False Then
            QS.QuoteChars = QuoteChars
        End If

        Return QS.QuotedSplit(Line)
    End Function

    '-------------------------------------------------------------------------
    Public Function QuotedSplit(ByVal s As String) As List(Of String)
        Dim Result As New List(Of String)
        Dim QuoteActiv As New QuoteActivLst(QuoteChars)
        Dim SeparatorList As New List(Of Integer)

        'search separator and switch quoteactiv
        Dim Quote As Boolean = False
        For c As Integer = 0 To s.Length - 1
            ' A quote character toggles only when no quote is open or when it closes the open one.
            ' So in "it's" the single quote inside double quotes is plain text. A separator that
            ' is also a quote character is never treated as a separator. An unclosed quote keeps
            ' the rest of the line as one field.
            If QuoteActiv.ContainsKey(s(c)) AndAlso (Not Quote OrElse QuoteActiv(s(c))) Then
                'Item ist e quotechar:
                QuoteActiv(s(c)) = Not QuoteActiv(s(c))
                Quote = QuoteActiv.GetActivTotal
            Else
                If Not Quote Then
                    If s(c).Equals(Separator) Then
                        SeparatorList.Add(c)
                    End If
                End If
            End If
        Next

        'add to result
        Dim Start As Integer = 0
        Dim End_ As Integer
        For Each End_ In SeparatorList
            Result.Add(s.Substring(Start, End_ - Start))
            Start = End_ + 1
        Next

        ' Anything after the last separator becomes the final field. A line ending in a separator
        ' adds nothing here.
        Dim len As Integer = s.Length - Start
        If len > 0 Then
            Result.Add(s.Substring(Start, len))
        End If

        Return Result
    End Function
End Class
End Namespace
