Imports System.Numerics
Imports System.Security.Cryptography
Imports System.Text
Imports DorraLor.En

Namespace Extensions
''' <summary>
''' String extension methods. Each "Ref" sub takes its string ByRef and writes the result of the
''' matching function back into the caller's variable.
''' </summary>
Public Module ExtensionsString

  ''' <summary>
  ''' IndexOf returns 0 for an empty ValueToFind, so an empty search text always counts as found. A
  ''' Nothing Value throws because IndexOf is an instance call.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function Contains(Value As String, ValueToFind As String, ComparisonType As StringComparison) As Boolean
    Return Value.IndexOf(ValueToFind, ComparisonType) >= 0
  End Function

  ''' <summary>
  ''' Vergleichen die Ste von Strings im Wert zum gefundensten in Werte.
  ''' </summary>
  ''' <param name="Value">Wert, welcher die Eigenschaften einer Grid-Zeile hat.</param>
  ''' <param name="ValuesToCheck">Liste der Werte, welche mit der Eigenschaft der Grid-Zeile abgeglichen werden sollten.</param>
  ''' <param name="ModeStringCompare">Gleich, beginnt mit...</param>
  ''' <param name="ComparisonType">Groß- bzw. Kleinschreibunge beachten.</param>
  ''' <param name="FirstOnly">Wenn "true" wird nur der Erste in der Liste gesucht, der die Bedingung erfühlt.</param>
  ''' <returns>Der Wert in der Liste welcher mit der Eigenschaft der Grid-Zeile übereinstimmt.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function CompareRank(Value As String, ValuesToCheck As IEnumerable(Of String), ModeStringCompare As ModeStringCompare, ComparisonType As StringComparison, FirstOnly As Boolean) As List(Of String)

    ' The result keeps the order of ValuesToCheck, and duplicate inputs that match appear twice.
    ' When nothing matches, the list is empty and never Nothing.
    Dim Res As New List(Of String)

    For Each sCheck In ValuesToCheck

      If CompareRank(Value, sCheck, ModeStringCompare, ComparisonType) Then
        Res.Add(sCheck)
        ' With FirstOnly the list holds at most one entry: the first match in ValuesToCheck.
        If FirstOnly Then Exit For
      End If

    Next

    Return Res

  End Function

  ''' <summary>
  ''' Vergleichen die String-Werte lt. vorgegebenen Modus.
  ''' </summary> 
  ''' <param name="Value">Wert, welcher die Eigenschaften einer Grid-Zeile hat.</param>
  ''' <param name="CompareWith">Ein angegebener bzw. zu erstellender Wert, welcher mit der Eigenschaft der Grid-Zeile abgeglichen werden sollte.</param>
  ''' <param name="ModeStringCompare">Gleich, beginnt mit...</param>
  ''' <param name="ComparisonType">Groß- bzw. Kleinschreibunge beachten.</param>
  ''' <returns>true: Die Werte sind ok lt. ModeStringVergleich; false: nicht.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function CompareRank(Value As String, CompareWith As String, ModeStringCompare As ModeStringCompare, ComparisonType As StringComparison) As Boolean

    ' A mode not listed falls through to Case Else and yields False instead of throwing.
    Select Case ModeStringCompare
      Case ModeStringCompare.Equal
        ' The shared String.Equals accepts Nothing on either side. StartWith and Contains call
        ' instance methods on Value and need it to be non-Nothing.
        Return System.String.Equals(Value, CompareWith, ComparisonType)
      Case ModeStringCompare.StartWith
        Return Value.StartsWith(CompareWith, ComparisonType)
      Case ModeStringCompare.Contains
        Return Contains(Value, CompareWith, ComparisonType)
      Case ModeStringCompare.Like
        ' ComparisonType is not passed on in Like mode.
        Return FktString.CompareLike(Value, CompareWith)
      Case Else
        Return False
    End Select

  End Function

  ''' <summary>
  ''' Vervielfacht einen Text Count-mal.
  ''' </summary>
  ''' <param name="Value">Zu vervielfachender Text.</param>
  ''' <param name="Count">Anzahl der Wiederholungen.</param>
  ''' <returns>Ergebnis.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function Xn(Value As String, Count As Integer) As String

    ' A Count of 0 or less skips the loop and gives "". For example, "ab".Xn(3) = "ababab".
    Dim tmp As String = ""

    For i = 1 To Count
      ' In VB, & treats Nothing as "", so a Nothing Value also ends as "".
      tmp &= Value
    Next

    Return tmp

  End Function

  <Runtime.CompilerServices.Extension>
  Public Function X2(Value As String) As String
    Return Xn(Value, 2)
  End Function
  <Runtime.CompilerServices.Extension>
  Public Function X3(Value As String) As String
    Return Xn(Value, 3)
  End Function

  ''' <summary>
  ''' Bearbeitet den Text. Wenn string.empty übergeben wird gibt er string.empty lassen.
  ''' </summary>
  ''' <param name="Value">Referenz des Texts.</param>
  ''' <returns>Bearbeiteter Text.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function Ok(Value As String) As String
    ' Value is a ByVal copy here, so OkRef changes only this local, which is then returned.
    OkRef(Value)
    Return Value
  End Function

  ''' <summary>
  ''' Bearbeitet den Text. Wenn string.empty übergeben wird gibt er string.empty lassen.
  ''' </summary>
  ''' <param name="Value">Referenz des Texts.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub OkRef(ByRef Value As String)
    ' VB's = treats Nothing as equal to "", so this turns Nothing into String.Empty and leaves
    ' every other value unchanged.
    If Value = String.Empty Then Value = String.Empty
  End Sub

  ''' <summary>
  ''' Bearbeitet den Text. Wenn string.empty übergeben wird gibt er string.empty lassen.
  ''' </summary>
  ''' <param name="Value">Referenz des Texts.</param>
  ''' <returns>Bearbeiteter Text.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function TrimOk(Value As String) As String
    ' Ok runs first so that Trim is never called on Nothing.
    Return Value.Ok().Trim()
  End Function

  ''' <summary>
  ''' Bearbeitet den Text. Wenn string.empty übergeben wird gibt er string.empty lassen.
  ''' </summary>
  ''' <param name="Value">Referenz des Texts.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub TrimOkRef(ByRef Value As String)
    Value = TrimOk(Value)
  End Sub


  <Runtime.CompilerServices.Extension>
  Public Function IsLeer(Text As String) As Boolean
    ' Both Nothing and "" count as empty; a string of spaces does not.
    Return String.IsNullOrEmpty(Text)
  End Function

  ''' <summary>
  ''' Dazu in Text reinmachen.
  ''' </summary>
  ''' <param name="Text">Text, in welche dazu reinkommen soll.</param> 
  ''' <param name="Dazu"></param>
  ''' <returns>das dazugefügte Text.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function Th(Text As String, Dazu As String, Optional Separator As String = ", ") As String
    ' VB's <> treats Nothing like "", so an empty or Nothing Dazu leaves Text untouched and adds
    ' no separator. For example, "a".Th("b") = "a, b" and "".Th("b") = "b".
    If Dazu <> "" Then
      ' The separator goes only between two parts, never at the start.
      If Text <> "" Then Text &= Separator
      Text &= Dazu
    End If
    Return Text
  End Function

  ''' <summary>
  ''' Dazu in Text reinmachen.
  ''' </summary>
  ''' <param name="Text">Text, in welche dazu reinkommen soll.</param> 
  ''' <param name="Dazu"></param>
  <Runtime.CompilerServices.Extension>
  Public Sub ThRef(ByRef Text As String, Dazu As String, Optional Separator As String = ", ")
    Text = Th(Text, Dazu, Separator)
  End Sub

  <Runtime.CompilerServices.Extension>
  Public Sub ThsRef(ByRef Text As String, Dazus() As String, Optional Separator As String = ", ")

    ' Empty entries are skipped inside Th, so they never produce doubled separators.
    For Each itDazu In Dazus
      Text = Th(Text, itDazu, Separator)
    Next

  End Sub

  ''' <summary>
  ''' Returns string, in dem Dazus mit Trenn sind.
  ''' </summary>
  ''' <param name="Trenn">Trenn</param>
  ''' <param name="Value"></param>
  ''' <param name="Dazus"></param>
  ''' <returns></returns>
  <Runtime.CompilerServices.Extension>
  Public Function THs(Value As String, Trenn As String, ParamArray Dazus() As String) As String

    ' Same rule as Th: empty entries are skipped, and a non-empty Value stays as the first part.
    ' For example, "a".THs("-", "", "b", "c") = "a-b-c".
    For Each itDazu In Dazus
      If itDazu <> "" Then
        If Value <> "" Then Value &= Trenn
        Value &= itDazu
      End If
    Next

    Return Value

  End Function

  ''' <summary>
  ''' In this overload the first argument is the separator, and the result always starts from "".
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function THs(Trenn As String, Dazus As IEnumerable(Of String)) As String

    Dim Text = ""

    For Each itDazu In Dazus
      ' ThRef updates the local Text by reference.
      Text.ThRef(itDazu, Trenn)
    Next

    Return Text
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function SplitToArray(s As String, Separator As String, Optional stringComparison As StringComparison = StringComparison.OrdinalIgnoreCase, Optional DoTrim As Boolean = True, Optional RemoveEmptyValues As Boolean = True) As List(Of String)

    Dim ResarrList As New List(Of String)
    Dim lenSeparator = Separator.Length

    Do
      ' Each pass searches from the start of the remaining text, then cuts off the found segment
      ' together with the separator.
      Dim nextPos = s.IndexOf(Separator, 0, stringComparison)
      If nextPos < 0 Then Exit Do
      Dim txt = s.Substring(0, nextPos)
      ' Trimming runs through TrimOk, so a Nothing segment cannot reach Trim.
      If DoTrim Then txt = TrimOk(txt)
      If Not RemoveEmptyValues Or txt <> "" Then ResarrList.Add(txt)
      s = s.Substring(nextPos + lenSeparator)
    Loop

    If DoTrim Then s = TrimOk(s)
    If Not RemoveEmptyValues Or s <> "" Then ResarrList.Add(s)

    Return ResarrList

  End Function

  <Runtime.CompilerServices.Extension>
  Public Function SplitToArray(Text As String, Optional Separator As Char = ","c, Optional DoTrim As Boolean = True, Optional RemoveEmptyValues As Boolean = True) As List(Of String)

    Dim ResLst As New List(Of String)

    ' Nothing or "" gives an empty list, never Nothing.
    If Text <> "" Then

      ' With the defaults, " a, ,b " gives {"a", "b"}. With RemoveEmptyValues False it gives {"a",
      ' "", "b"}.
      Dim tempStringArray() As String = Text.Split(Separator)
      For i = 0 To tempStringArray.Length - 1
        Dim t = tempStringArray(i)
        If DoTrim Then t = TrimOk(t)
        ' A segment is kept when empty values are wanted or when it has content after the optional
        ' trim.
        If Not RemoveEmptyValues Or t <> "" Then ResLst.Add(t)
      Next

    End If

    Return ResLst

  End Function

  ''' <summary>
  ''' Text, in das Davor kommen soll.
  ''' </summary>
  ''' <param name="Text">Davorzuschiebender Text.</param>
  ''' <param name="Davor">Zuschiebender Test, also derjenige, welcher vor dem Text kommen soll.</param>
  ''' <returns>Text, in den Davor reinkommen sollte.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function Tvor(Text As String, Davor As String, Optional Separator As String = ", ") As String

    ' This mirrors Th with Davor placed in front. For example, "b".Tvor("a") = "a, b" and
    ' "".Tvor("a") = "a".
    If Davor <> "" Then
      ' The separator is attached to Davor only when Text has content, so the result never ends
      ' with a separator.
      If Text <> "" Then Davor &= Separator
      Text = Davor & Text
    End If

    Return Text

  End Function

  ''' <summary>
  ''' Text, in das Davor kommen soll.
  ''' </summary>
  ''' <param name="Text">Davorzuschiebender Text.</param>
  ''' <param name="Davor">Zuschiebender Test, also derjenige, welcher vor dem Text kommen soll.</param> 
  <Runtime.CompilerServices.Extension>
  Public Sub TvorRef(ByRef Text As String, Davor As String, Optional Separator As String = ", ")
    Text = Tvor(Text, Davor, Separator)
  End Sub

  <Runtime.CompilerServices.Extension>
  Public Function HK1(Text As String) As String
    ' Text is wrapped as it stands; a Nothing Text gives ''.
    Return "'" & Text & "'"
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function HK(Text As String) As String
    ' """" is a single double-quote character, so "a" becomes "a" wrapped in double quotes.
    Return """" & Text & """"
  End Function

  <Runtime.CompilerServices.Extension>
  Public Sub EK(Texte As IList(Of String))
    ' Entries are replaced in place by index, so the list must allow item assignment. Arrays and
    ' List(Of String) do; a read-only IList throws NotSupportedException.
    For i = 0 To Texte.Count - 1
      Texte(i) = EK(Texte(i))
    Next
  End Sub

  ''' <summary>
  ''' Große klammern rechts und links anfügen.
  ''' </summary>
  ''' <param name="Text">Text, wo Klammer angefügt sollte werden.</param>
  ''' <returns>String mit eck. Klammern.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function KlammerEK(Text As String) As String
    ' Nothing becomes "" first so that StartsWith can run. An empty or Nothing Text gives "[]".
    Text.OkRef()
    ' Brackets are added only where missing, so repeated calls give the same result: "[a" becomes
    ' "[a]", and "[a]" stays unchanged.
    If Not Text.StartsWith("[") Then Text = "[" & Text
    If Not Text.EndsWith("]") Then Text &= "]"
    Return Text
  End Function

  ''' <summary>
  ''' Große klammern rechts und links anfügen.
  ''' </summary>
  ''' <param name="Text">Text, wo Klammer angefügt sollte werden.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub EkRef(ByRef Text As String)
    Text = KlammerEK(Text)
  End Sub

  ''' <summary>
  ''' Eckige klammern rechts und links anfügen.
  ''' </summary>
  ''' <param name="Text">Text, wo Klammer angefügt sollte werden.</param>
  ''' <returns>String mit eckigen Klammern.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function EK(Text As String) As String
    Return KlammerEK(Text)
  End Function

  ''' <summary>
  ''' Runde klammern rechts und links anfügen.
  ''' </summary>
  ''' <param name="Text">Text, wo Klammer angefügt sollte werden.</param>
  ''' <param name="NurWennNotEmpty">true: Erst, wenn Text nicht leer ist, dann klammern;
  ''' false: auch wenn Text leer. z.B. für {}-Formatierungen.</param>
  ''' <returns>String mit runden Klammern.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function KlammerRund(Text As String, Optional NurWennNotEmpty As Boolean = True) As String
    ' With NurWennNotEmpty False, an empty Text becomes "()". No existing bracket is checked, so
    ' "(x)" becomes "((x))".
    Dim DoIt As Boolean = If(NurWennNotEmpty, Text <> "", True)
    If DoIt Then Text = "(" & Text & ")"
    Return Text
  End Function

  ''' <summary>
  ''' Runde klammern rechts und links anfügen.
  ''' </summary>
  ''' <param name="Text">Text, wo Klammer angefügt sollte werden.</param>
  ''' <param name="NurWennNotEmpty">true: Erst, wenn Text nicht leer ist, dann klammern;
  ''' false: auch wenn Text leer. z.B. für {}-Formatierungen.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub KlammerRundRef(ByRef Text As String, Optional NurWennNotEmpty As Boolean = True)
    Text = KlammerRund(Text, NurWennNotEmpty)
  End Sub

  ''' <summary>
  ''' Schweifklammern rechts und links anfügen.
  ''' </summary>
  ''' <param name="Text">Text, wo Klammer angefügt sollte werden.</param>
  ''' <returns>String mit Schweifklammern.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function KlammerSchw(Text As String) As String
    ' This follows the same rule as KlammerEK with braces: "" becomes "{}", and "{a}" stays
    ' unchanged.
    Text.OkRef()
    If Not Text.StartsWith("{") Then Text = "{" & Text
    If Not Text.EndsWith("}") Then Text &= "}"
    Return Text
  End Function

  <Runtime.CompilerServices.Extension>
  Public Sub ThRefPrae(ByRef Text As String, DazuPraefix As String, Dazu As String, Optional SeparatorDazuPraefix As String = "", Optional SeparatorDazu As String = vbCrLf)
    ' The prefix and its separator are attached only when Dazu has content, so an empty Dazu adds
    ' neither a prefix nor a line break. For example, Text "A", prefix "Name", separator ": " and
    ' Dazu "x" give "A", a line break, then "Name: x".
    If Dazu <> "" Then Dazu = DazuPraefix & SeparatorDazuPraefix & Dazu
    Text = Th(Text, Dazu, SeparatorDazu)
  End Sub

  ''' <summary>
  ''' Return teilstring.
  ''' </summary>
  ''' <param name="Text">Text, wo der Teilstring gebraucht wird.</param>
  ''' <param name="startIndex">Start.</param>
  ''' <param name="length">Länge. wenn -1, dann bis Ende Text.</param>
  ''' <returns>teilstring.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function SubstringOk(Text As String, startIndex As Integer, Optional length As Integer = -1) As String

    ' Nothing becomes "", so the result is never Nothing.
    Text.OkRef()
    Dim LenText = Text.Length

    If Text <> "" Then
      ' A startIndex outside the text gives "" instead of throwing.
      If startIndex > -1 And startIndex < LenText Then
        ' A negative length, or one that runs past the end, takes the rest of the text. For
        ' example, "abcdef".SubstringOk(2, 10) = "cdef", SubstringOk(2, 2) = "cd" and
        ' SubstringOk(6) = "".
        If length < 0 Or length + startIndex > Text.Length Then
          Text = Text.Substring(startIndex)
        Else
          Text = Text.Substring(startIndex, length)
        End If
      Else
        Text = ""
      End If
    End If

    Return Text

  End Function

  <Runtime.CompilerServices.Extension>
  Public Sub RplRef(ByRef Text As String, Von As String, Mit As String, Optional ComparisonType As StringComparison = StringComparison.OrdinalIgnoreCase)
    ' The default comparison ignores case, unlike String.Replace.
    Text = FktString.Replace(Text, Von, Mit, ComparisonType)
  End Sub

  <Runtime.CompilerServices.Extension>
  Public Function Rpl(Text As String, Von As String, Mit As String, Optional ComparisonType As StringComparison = StringComparison.OrdinalIgnoreCase) As String
    Return FktString.Replace(Text, Von, Mit, ComparisonType)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function Rpl(Text As String, Von As IEnumerable(Of String), Mit As IEnumerable(Of String), Optional ComparisonType As StringComparison = StringComparison.OrdinalIgnoreCase) As String
    ' Von and Mit are paired by position. Replacements run in order, so later pairs also see the
    ' text produced by earlier ones.
    For i = 0 To Von.Count - 1
      Text = FktString.Replace(Text, Von(i), Mit(i), ComparisonType)
    Next
    Return Text
  End Function

  ''' <summary>
  ''' Mehrfach ersetzen.
  ''' </summary>
  ''' <param name="Text">Der zu bearbeitende Text.</param>
  ''' <param name="VonMit">Von welcher Text, durch welchen Text (2n). Also 4 Parameter->2x Ersetzung.</param>
  ''' <returns>Bearbeiteter Text.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function RplN(Text As String, ParamArray VonMit() As String) As String
    ' Arguments come as (from, to) pairs. RplN(t, "a", "b", "c", "d") replaces a with b, then c
    ' with d; four arguments make two replacements.
    Dim Len_VonMit As Integer = CInt(Math.Abs(VonMit.Length / 2))
    Dim Y As Integer = Len_VonMit - 1
    Dim Von(Y) As String
    Dim Mit(Y) As String
    For i = 0 To Y
      Dim iV = i * 2
      Von(i) = VonMit(iV)
      Mit(i) = VonMit(iV + 1)
    Next

    ' Uses the default case-insensitive comparison of Rpl.
    Return Rpl(Text, Von, Mit)

  End Function

  ''' <summary>
  ''' Mehrfach ersetzen.
  ''' </summary>
  ''' <param name="Text">Der zu bearbeitende Text.</param>
  ''' <param name="VonMit">Von welcher Text, durch welchen Text (2n). Also 4 Parameter->2x Ersetzung.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub RplNRef(ByRef Text As String, ParamArray VonMit() As String)
    Text = RplN(Text, VonMit)
  End Sub

  <Runtime.CompilerServices.Extension>
  Public Function RplLine(Value As String, Optional WerteFuer_NewLine As String = "$$;#") As String

    ' Each ';'-separated marker is replaced by vbCrLf, in list order and ignoring case. With the
    ' default "$$;#", "a$$b#c" becomes three lines: a, b, c.
    For Each it In WerteFuer_NewLine.SplitToArray(";"c)
      Value = Value.Rpl(it, vbCrLf)
    Next

    Return Value

  End Function

  <Runtime.CompilerServices.Extension>
  Public Sub RplLineRef(ByRef Value As String, Optional WerteFuer_NewLine As String = "$$;#")
    Value = RplLine(Value, WerteFuer_NewLine)
  End Sub

  ''' <summary>
  ''' Chars rechts und links weg.
  ''' </summary>
  ''' <param name="Text">Der zu bearbeitende Text.</param>
  ''' <param name="AlleCharsToRemove">Alle Chars, welche zu löschen sollten.</param>
  ''' <returns>Bearbeiteter Text.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function RemoveChar(Text As String, AlleCharsToRemove As String, Optional Links As Boolean = True, Optional Rechts As Boolean = True) As String

    ' Each character is passed as a one-character string, so removal at the ends happens per
    ' character in the order given in AlleCharsToRemove.
    For Each [char] In AlleCharsToRemove
      Text = Text.RemoveZeichen({[char].ToString()}, Links, Rechts)
    Next

    Return Text

  End Function

  ''' <summary>
  ''' Chars weg.
  ''' </summary>
  ''' <param name="Text">Der zu bearbeitende Text.</param>
  ''' <param name="AlleCharsToRemove">Alle Chars, welche zu löschen sollten.</param>
  ''' <returns>Bearbeiteter Text.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function RemoveChars(Text As String, AlleCharsToRemove As IEnumerable(Of Char)) As String

    For Each [char] In AlleCharsToRemove
      ' Every occurrence anywhere in Text is removed, not only at the ends. String.Replace here
      ' compares ordinally and is case-sensitive.
      Text = Text.Replace(CStr([char]), "")
    Next

    Return Text

  End Function

  ''' <summary>
  ''' Returns string, wo nur diese Chars sind.
  ''' </summary>
  ''' <param name="Text">Text, wo nur diese Chars sind.</param>
  ''' <param name="CharsToKeep">Liste der zulässigen chars im Text.</param>
  ''' <returns>string, wo nur diese Chars sind.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function RemoveCharsNotInList(Text As String, CharsToKeep As IEnumerable(Of Char)) As String

    Dim tmp = ""

    ' The order of the kept characters is preserved, and CharsToKeep is searched once per
    ' character of Text.
    For Each ch In Text
      If CharsToKeep.Contains(ch) Then tmp &= ch
    Next

    Return tmp

  End Function

  ''' <summary>
  ''' Chars rechts und links weg.
  ''' </summary>
  ''' <param name="Text">Der zu bearbeitende Text.</param>
  ''' <param name="AlleCharsToRemove">Alle Chars, welche zu löschen sollten.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub RemoveCharsRef(ByRef Text As String, AlleCharsToRemove As String, Optional Links As Boolean = True, Optional Rechts As Boolean = True)
    Text = Text.RemoveChar(AlleCharsToRemove, Links, Rechts)
  End Sub

  ''' <summary>
  ''' Remove alle CharsToRemove.
  ''' </summary>
  ''' <param name="AlleCharsToRemove">wäre "abcdefgh..." um abcdefgh... zu removen</param>
  ''' <returns>For each char in value remove CharsToRemoveinAlleCharsToRemove, assmble done results</returns>
  <Runtime.CompilerServices.Extension>
  Public Function RemoveAllChars(Value As String, AlleCharsToRemove As String) As String

    Dim tmp = ""

    For Each ch In Value
      ' Removes matching characters at any position. For example, "a-b_c".RemoveAllChars("-_") =
      ' "abc".
      If Not AlleCharsToRemove.Contains(ch) Then tmp &= ch
    Next

    Return tmp

  End Function

  ''' <summary>
  ''' Diese chars ("abc") weg.
  ''' </summary>
  ''' <param name="Text">Der zu bearbeitende Text.</param>
  ''' <param name="Zeichen">Alle Strings, welche zu löschen sollten.</param>
  ''' <returns>Bearbeiteter Text.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function RemoveZeichen(Text As String, Zeichen() As String, Optional Links As Boolean = True, Optional Rechts As Boolean = True) As String

    ' Each entry is applied to both ends before the next entry is taken. SollVorhandenSein False
    ' is passed, so the entry is not required to be present.
    For Each zeichen_In In Zeichen
      If Links Then Text_Links(Text, zeichen_In, False)
      If Rechts Then Text_Rechts(Text, zeichen_In, False)
    Next

    Return Text

  End Function

  ''' <summary>
  ''' Diese chars ("abc") weg.
  ''' </summary>
  ''' <param name="Text">Der zu bearbeitende Text.</param>
  ''' <param name="Zeichen">Alle Strings, welche zu löschen sollten.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub RemoveZeichenRef(ByRef Text As String, Zeichen() As String, Optional Links As Boolean = True, Optional Rechts As Boolean = True)
    Text = Text.RemoveZeichen(Zeichen, Links, Rechts)
  End Sub

  ''' <summary>
  ''' Links wegmachen.
  ''' </summary>
  ''' <param name="Text">aktueller Text, von dem links weggenommen werden sollten. Ergebnistext.</param>
  ''' <param name="Links">Linksseitig wegzunehmender String.</param>
  ''' <param name="SollVorhandenSein">Text muss mit links-Text beginnen. false: Links-Text soll ans Anfang auch vorhanden sein.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub Text_Links(ByRef Text As String, Links As String, Optional SollVorhandenSein As Boolean = True)
    FktString.Text_Links(Text, Links, SollVorhandenSein)
  End Sub

  ''' <summary>
  ''' Rechts wegmachen.
  ''' </summary>
  ''' <param name="Text">aktueller Text, von dem rechts weggenommen werden sollte. Ergebnistext.</param>
  ''' <param name="Rechts">Rechtsseitig wegzunehmender String.</param>
  ''' <param name="SollVorhandenSein">Text muss mit rechts-Text beginnen. false: Rechts-Text soll am Ende auch vorhanden sein.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub Text_Rechts(ByRef Text As String, Rechts As String, Optional SollVorhandenSein As Boolean = True)
    FktString.Text_Rechts(Text, Rechts, SollVorhandenSein)
  End Sub

  ''' <summary>
  ''' Links und rechts gleichzeitig wegmachen.
  ''' </summary>
  ''' <param name="Text">aktueller Text, von dem rechts weggenommen werden sollte. Ergebnistext.</param>
  ''' <param name="Links_Rechts">rechts- und linksseitig wegzunehmender String.</param>
  ''' <param name="SollVorhandenSein">Text muss mit rechts-Text beginnen. false: Rechts-Text soll am Ende auch vorhanden sein.</param>
  <Runtime.CompilerServices.Extension>
  Public Sub Text_Links_Rechts(ByRef Text As String, Links_Rechts As String, Optional SollVorhandenSein As Boolean = True)
    ' The left side is removed first, then the right side on the already shortened text.
    FktString.Text_Links(Text, Links_Rechts, SollVorhandenSein)
    FktString.Text_Rechts(Text, Links_Rechts, SollVorhandenSein)
  End Sub

  ''' <summary>
  ''' Links AnzLinksWeg wegmachen.
  ''' </summary>
  ''' <param name="Text">aktueller Text, von dem links weggenommen werden sollten. Ergebnistext.</param>
  ''' <param name="AnzLinksWeg">Anzahl der links wegzunehmender Strings.</param>
  ''' <returns>Korrigierter Text ohne Links.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function Text_Ohne_Links(Text As String, AnzLinksWeg As Integer) As String
    Return FktString.Text_Ohne_Links(Text, AnzLinksWeg)
  End Function

  ''' <summary>
  ''' Rechts AnzRechtsWeg wegmachen.
  ''' </summary>
  ''' <param name="Text">aktueller Text, von dem rechts weggenommen werden sollten. Ergebnistext.</param>
  ''' <param name="AnzRechtsWeg">Anzahl der rechts wegzunehmender Strings.</param>
  ''' <returns>Korrigierter Text ohne rechts.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function Text_Ohne_Rechts(Text As String, AnzRechtsWeg As Integer) As String
    Return FktString.Text_Ohne_Rechts(Text, AnzRechtsWeg)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function To1Row(Text As String, Optional ErsetzenMit As String = " ") As String
    ' Only the two-character sequence vbCrLf is handed over for replacement.
    Return FktString.RPL_AlleZeichen(Text, {vbCrLf}, ErsetzenMit)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function SplitRs(TextToSplit As String, Separator As String, Optional StringSplitOptions As StringSplitOptions = StringSplitOptions.None) As String()
    ' With the default None, empty entries are kept: "a;;b" split on ";" gives three entries.
    Return TextToSplit.Split({Separator}, StringSplitOptions)
  End Function

  ''' <summary>
  ''' Sind in der Liste der AllowedChars zulässig?
  ''' </summary>
  ''' <param name="Text">Zu prüfender Text.</param>
  ''' <param name="AllowedChars">Zulässige Chars.</param>
  ''' <param name="ExitIfFirstErrorFound">Stop, wenn erster Fehler gefunden.</param>
  ''' <returns>Liste, wo nur nicht "erlaubte" chars sind; leere Liste, wenn alles ok.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function ContainsOnlyChars(Text As String, AllowedChars As IEnumerable(Of Char), ExitIfFirstErrorFound As Boolean) As List(Of Char)

    Dim res As New List(Of Char)

    ' Disallowed characters are returned in text order, one per occurrence, so duplicates appear.
    ' An empty list means every character is allowed.
    For Each ch In Text
      If Not AllowedChars.Contains(ch) Then
        res.Add(ch)
        If ExitIfFirstErrorFound Then Exit For
      End If
    Next

    Return res

  End Function

  <Runtime.CompilerServices.Extension>
  Public Function Right(Text As String, Count As Integer) As String
    ' Nothing or "" gives "". A Count larger than the length returns the whole Text. For example,
    ' "abcdef".Right(2) = "ef".
    If Text = "" Then Return ""
    Dim Start = Text.Length - Count
    If Start < 0 Then Start = 0
    Return Text.Substring(Start)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function TrimLength(Text As String, MaxLength As Integer) As String
    If Text = "" Then Return ""
    ' A MaxLength above the text length keeps the whole text. For example, "abcdef".TrimLength(3)
    ' = "abc".
    Dim L = Math.Min(MaxLength, Text.Length)
    Return Text.Substring(0, L)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsBindingFieldnameFor(Value As String, Fieldname As String) As Boolean
    ' Matches the field name exactly or with one trailing "!", using an ordinal, case-sensitive
    ' comparison.
    Return String.Equals(Value, Fieldname) OrElse String.Equals(Value, Fieldname & "!")
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function ToCharLst(Value As String) As Char()
    ' An empty Value gives an empty array, because the upper bound is -1.
    Dim Tmp_CharLst(Value.Length - 1) As Char
    For i = 0 To Value.Length - 1
      Tmp_CharLst(i) = Value(i)
    Next
    Return Tmp_CharLst
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function ToAscLst(Value As String) As Integer()
    Dim Tmp_IntLst(Value.Length - 1) As Integer
    For i = 0 To Value.Length - 1
      Tmp_IntLst(i) = Value(i).Asc
    Next
    Return Tmp_IntLst
  End Function

  ''' <summary>
  ''' Alle Chars, welche Asc >= 128 sind, werden aus dem Wert ausgenommen.
  ''' </summary>
  ''' <param name="Value"></param>
  ''' <returns></returns>
  <Runtime.CompilerServices.Extension>
  Public Function RemoveAsciiAbout127(Value As String) As String
    Dim Tmp_CharLst = Value.ToCharArray
    Dim Res = Tmp_CharLst.Where(Function(c As Char) c.Asc < 128).ToArray()
    Return New String(Res)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetDeterministicHashCodeBlob16(Value As String) As Byte()
    ' MD5 gives the same 16 bytes for the same input in every process, unlike String.GetHashCode,
    ' which is randomized per process on .NET Core.
    Using Hasher = MD5.Create
      ' Encoding.ASCII turns every non-ASCII character into '?', so all such characters contribute
      ' the same byte to the hash.
      Dim tmp() As Byte = Encoding.ASCII.GetBytes(Value)
      Hasher.ComputeHash(tmp)
      Return Hasher.Hash
    End Using
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetDeterministicHashCodeBigInt(Value As String) As Numerics.BigInteger
    Dim tmp = Value.GetDeterministicHashCodeBlob16()
    ' BigInteger reads the bytes as little-endian two's complement, so the value is negative when
    ' the top bit of the last byte is set.
    Return New Numerics.BigInteger(tmp)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetDeterministicHashCodeInt(Value As String) As Integer
    Dim bg = Value.GetDeterministicHashCodeBigInt()
    ' VB's Mod keeps the sign of the dividend, so the result lies between -90329433 and 90329433
    ' and always fits into Integer.
    Return CInt(bg Mod 90329434)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function ToInt(Value As String, Optional StdLeer As Integer = 0) As Integer
    ' StdLeer is the value handed back for empty text.
    Return FktString.ValueFromText(Of Integer)(Value, StdLeer, True)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function ToDouble(Value As String, Optional StdLeer As Double = 0) As Double
    Return FktString.ValueFromText(Of Double)(Value, StdLeer, True)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function ToBoolean(Value As String, Optional StdLeer As Boolean = False) As Boolean
    Return FktString.ValueFromText(Of Boolean)(Value, StdLeer, True)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function ToDateTime(Value As String, Optional StdLeer As DateTime = Nothing) As DateTime
    ' Nothing as the default for a DateTime means DateTime.MinValue.
    Return FktString.ValueFromText(Of DateTime)(Value, StdLeer, True)
  End Function

End Module

End Namespace
