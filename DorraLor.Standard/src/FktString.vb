' Static text helpers that convert values to and from strings, cut and test substrings, match
' wildcard patterns, replace, join, build random strings and do a few file, stream and encoding
' tasks. ValueToText and ValueFromText are the central pair. ValueToText chooses a rendering from
' the value's runtime type. ValueFromText chooses a parser from the requested type, sends numbers
' through Zahl_Aus_Text, and tries dates as a culture date, an invariant date, epoch milliseconds
' and finally an OA number. Left, Right and Mid carry the Text_Ohne_*, Text_Links/Rechts and Trim
' helpers, and the Shared Replace carries the filename and bulk-replace helpers. No member keeps
' state between calls, and every member except RplPathStart is Shared.
Imports System.Globalization
Imports DorraLor.Extensions

Public Class FktString
    ''' <summary>
    ''' Renders a value as text according to its runtime type. Nothing and DBNull both give
    ''' NullText. Booleans give the two caller-supplied marker strings. Numbers are widened to
    ''' Double first. Enums give their integer value unless EnumAsText is set. Any other type falls
    ''' back to its own ToString.
    ''' </summary>
    Public Shared Function ValueToText(Value As Object, Optional FMT_Fuer_Zahl_und_Datum As String = "", Optional Value_Bool_ja As String = "1", Optional Value_Bool_nein As String = "0", Optional NullText As String = "", Optional DecimalTrenn As String = ".", Optional EnumAsText As Boolean = False) As String
        If Value Is Nothing Then
            Return NullText
        ElseIf ExtensionsObject.IsDbNullOrNothing(Value) Then
            Return NullText
        End If

        Dim tType As Type = Value.GetType
        ' Select Case True takes the first matching branch. String and Boolean are therefore
        ' decided before the numeric test, and a type that passes several tests is handled by the
        ' earliest one.
        Select Case True
            Case tType Is GetType(String)
                Return CStr(Value).TrimOk

            Case tType Is GetType(Boolean)
                If CBool(Value) = True Then
                    Return Value_Bool_ja
                Else
                    Return Value_Bool_nein
                End If

            ' Every numeric type is converted to Double. With an empty DecimalTrenn,
            ' Double.ToString uses the current culture's separator; otherwise the separator is
            ' handed to the ToText extension.
            Case tType.IsNumeric()
                Dim res As Double = CDbl(Value)
                If DecimalTrenn = "" Then
                    Return res.ToString
                Else
                    Return res.ToText(DecimalTrenn, "", "")
                End If

            Case tType Is GetType(Guid)
                Dim res As Guid = CType(Value, Guid)
                Return res.ToString

            ' With no format the date is written as its OA serial number, in days. For example,
            ' one day and twelve hours after the OA epoch renders as "1.5" in a culture that uses
            ' a dot. ValueFromText reads that form back through its OA branch.
            Case tType Is GetType(DateTime), tType.IsDate
                Dim res As DateTime = CDate(Value)
                If FMT_Fuer_Zahl_und_Datum = "" Then
                    Return res.ToOADate.ToString
                Else
                    Return res.ToString(FMT_Fuer_Zahl_und_Datum)
                End If

            Case tType Is GetType(Char)
                Dim res As Char = CChar(Value)
                Return res.ToString

            ' When EnumAsText is False, CInt gives the underlying integer, so that ValueFromText's
            ' enum branch can parse the text back.
            Case tType.IsEnum
                If EnumAsText Then
                    Return Value.ToString
                Else
                    Return CInt(Value).ToString
                End If

            Case Else
                Return Value.ToString
        End Select
    End Function
    ''' <summary>
    ''' Generic wrapper around the Type-based overload. The boxed result is cast to T, so the branch
    ''' chosen there must yield a value that CType can convert to T.
    ''' </summary>
    Public Shared Function ValueFromText(Of T)(Text As String, Optional StdLeer As T = Nothing, Optional TrimWennString As Boolean = True) As T
        Return CType(ValueFromText(Text, GetType(T), StdLeer, TrimWennString), T)
    End Function
    ''' <summary>
    ''' Parses Text into Destination_Type. Empty text, and Nothing (VB's = treats it as ""), returns
    ''' StdLeer before any parsing is tried. An unsupported type raises an Exception that names the
    ''' type. The branches are tested in order, so the float check comes before the Byte and integer
    ''' checks.
    ''' </summary>
    Public Shared Function ValueFromText(Text As String, Destination_Type As Type, Optional StdLeer As Object = Nothing, Optional TrimWennString As Boolean = True) As Object
        If Text = "" Then
            Return StdLeer
        End If
        ' Compared by TypeCode, not by Type identity, so any type whose TypeCode is DateTime
        ' reaches the date branch.
        Dim resTypCode As TypeCode = System.Type.GetTypeCode(Destination_Type)
        Try
            Select Case True
                Case Destination_Type Is GetType(String)
                    Dim resString As String = Text
                    If TrimWennString Then resString = Text.TrimOk
                    Return resString

                Case Destination_Type.IsEnum
                    ' Enums are returned as a boxed Integer, produced by Zahl_Aus_Text followed by
                    ' Round with En.ModeRoundToNextInt.Abrunden. They are not returned as an
                    ' instance of the enum type.
                    Dim res As Integer = CInt(Zahl_Aus_Text(Text).Round(En.ModeRoundToNextInt.Abrunden))
                    Return res

                Case Destination_Type Is GetType(Boolean)
                    Select Case True
                        ' "x", "ja", "yes" and "true" count as True regardless of case. Any other
                        ' text is read as a number in the current culture and is True only if it
                        ' is nonzero. "no", "false" and unparsable text all end up as 0 and
                        ' therefore False.
                        Case New String() {"x", "ja", "yes", "true"}.Contains(Text, StringComparison.OrdinalIgnoreCase)
                            Return True
                        Case Else
                            Dim Gefunden As Double = 0
                            Double.TryParse(Text, Gefunden)
                            Return Gefunden <> 0
                    End Select

                ' Float targets always receive a boxed Double, even when Single is requested.
                Case Destination_Type.IsNumeric_Float()
                    Dim res As Double = Zahl_Aus_Text(Text)
                    Return res

                Case Destination_Type Is GetType(Byte)
                    ' CByte rounds the Double and throws OverflowException outside 0 to 255. The
                    ' exception is rethrown by the Catch below.
                    Dim res As Byte = CByte(Zahl_Aus_Text(Text))
                    Return res

                Case Destination_Type.IsNumeric_Int()
                    ' CInt uses banker's rounding. For example, "2,5" becomes 2.5 in Zahl_Aus_Text
                    ' and then 2, while "3,5" becomes 4.
                    Dim res As Integer = CInt(Zahl_Aus_Text(Text))
                    Return res

                Case Destination_Type Is GetType(Guid)
                    ' The Guid constructor throws FormatException on malformed text. That
                    ' exception propagates, whereas the date branch falls back to StdLeer instead.
                    Dim res As Guid = New Guid(Text)
                    Return res

                Case resTypCode = TypeCode.DateTime
                    Dim res As DateTime
                    ' The number of dots decides the path. Zero or one dot skips the culture parse
                    ' below, so "1.5" is read as a decimal OA number and not as a date.
                    Dim Anz As Integer = StringCount(Text, ".", StringComparison.OrdinalIgnoreCase)
                    Select Case Anz
                        ' Two or more dots are parsed as a culture date. If TryParse fails,
                        ' StdLeer is returned. Text with
                        ' one dot, such as 1.5, skips this and is read as an OA number further
                        ' down.
                        Case Is > 1
                            ' Wenn es um 3 geht, dann ist es ein Format (10.09.2020)
                            If DateTime.TryParse(Text, res) Then
                                Return res
                            End If
                            Return StdLeer

                    End Select

                    ' Trennzeichen tauschen?
                    If (Text.Contains("-") OrElse Text.Contains("/")) AndAlso
                        DateTime.TryParse(Text,
                                CultureInfo.InvariantCulture,
                                DateTimeStyles.None,
                                res) Then
                        ' Ist gut, alles wird geLADEN

                    ElseIf TryParseJavaScriptDate(Text, res) Then
                    Else

                        ' auch aus anderndas Format unterstmen aus 1899
                        Dim TimeNum As Double = Zahl_Aus_Text(Text)
                        ' A zero result covers both "0" and text that Zahl_Aus_Text could not
                        ' parse, so both return StdLeer. For example, "1.5" becomes
                        ' FromOADate(1.5), which is noon one day after the OA epoch.
                        If TimeNum = 0 Then
                            Return StdLeer
                        End If
                        res = DateTime.FromOADate(TimeNum)
                    End If
                    Return res

                Case Destination_Type Is GetType(Char)
                    ' Only the first character is kept. Text cannot be empty here because the
                    ' check at the top returned already.
                    Dim res As Char = Text(0)
                    Return res

                Case Else
                    Throw New Exception("Typ: " & Destination_Type.FullName & " nicht bekannt")

            End Select

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace preserved.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Recognises whole numbers too large to be OA dates and treats them as JavaScript millisecond
    ''' timestamps. A value at or below the largest OA date (DateTime.MaxValue.ToOADate, roughly
    ''' 2.96 million) returns False, so the caller falls through to the OA-number path.
    ''' </summary>
    Private Shared Function TryParseJavaScriptDate(Text As String, ByRef resDate As Date) As Boolean
        Dim divers As Long
        If Long.TryParse(Text, divers) Then
            ' Wenn die Zahl grösser als der maximale OA Date Range
            If divers > DateTime.MaxValue.ToOADate Then
                ' Dann handelt es sich um ein JS Zahl
                Try
                    ' A parse or range failure inside GetJavaScriptDateFromText is caught here and
                    ' reported as False.
                    resDate = GetJavaScriptDateFromText(Text)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Adds jsDate milliseconds to the Unix epoch. The result has Kind Unspecified, and
    ''' Double.Parse uses the current culture and throws on non-numeric text. For example,
    ''' "86400000" yields the epoch plus one day.
    ''' </summary>
    Public Shared Function GetJavaScriptDateFromText(jsDate As String) As Date
        Dim Res As New Date(1970, 1, 1, 0, 0, 0, 0)
        Dim Divers As Double = Double.Parse(jsDate)
        Res = Res.AddMilliseconds(Divers)
        Return Res
    End Function

    ''' <summary>
    ''' Every comma is turned into a dot before the text is parsed with the invariant culture and
    ''' NumberStyles.Any. A parse failure leaves Res at 0. So "1,5" gives 1.5, "1,000" becomes
    ''' "1.000" and gives 1, and "1.000,5" becomes "1.000.5", which fails and gives 0.
    ''' </summary>
    Public Shared Function Zahl_Aus_Text(Text As String) As Double
        Text = Text.Rpl(",", ".", StringComparison.OrdinalIgnoreCase)
        Dim Res As Double
        Double.TryParse(Text, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, Res)
        Return Res
    End Function

    ''' <summary>
    ''' Returns the first Length characters, or the whole string if it is shorter. A negative Length
    ''' throws, while zero or a Nothing string returns "".
    ''' </summary>
    Public Shared Function Left(ByVal str As String, ByVal Length As Integer) As String
        If Length < 0 Then
            Throw New System.ArgumentException(String.Format("Argument_GTZero1 Length: {0}", Length))
        End If
        If Length = 0 OrElse str Is Nothing Then
            Return ""
        End If
        If Length < str.Length Then
            Return str.Substring(0, Length)
        Else
            Return str
        End If
    End Function
    ''' <summary>
    ''' Gibt die X letzten Zeichen zurück
    ''' </summary>
    ''' <param name="str"></param>
    ''' <param name="Length"></param>
    ''' <returns></returns>
    Public Shared Function Right(ByVal str As String, ByVal Length As Integer) As String
        ' A Nothing string or a zero Length gives "". A Length at or beyond the string length
        ' returns the string unchanged, for example Right("abc", 5) = "abc".
        If Length = 0 OrElse str Is Nothing Then
            Return ""
        Else
            Dim lgstr As Integer = str.Length
            If Length < lgstr Then
                Return str.Substring(lgstr - Length, Length)
            Else
                Return str
            End If
        End If
    End Function
    ''' <summary>
    ''' Gibt X Zeichen in der Mitte angefangen bei Start zurück.
    ''' Start ist einsbasiert
    ''' </summary>
    ''' <param name="str"></param>
    ''' <param name="Start"></param>
    ''' <param name="Length"></param>
    ''' <returns></returns>
    Public Shared Function Mid(ByVal str As String, ByVal Start As Integer, ByVal Length As Integer) As String
        ' Start is 1-based and Length is clipped to the end of the string. For example,
        ' Mid("abcdef", 2, 3) calls Substring(1, 3) and returns "bcd", Mid("abcdef", 5, 10)
        ' returns "ef", and a Start past the end returns "".
        If Start <= 0 Then
            Throw New System.ArgumentException(String.Format("Argument_GTZero1 Start: {0}", Start))
        End If
        If Length < 0 Then
            Throw New System.ArgumentException(String.Format("Argument_GTZero1 Length: {0}", Length))
        End If

        If Length = 0 OrElse str Is Nothing Then
            Return ""
        End If

        Dim lgStr As Integer = str.Length
        If Start <= lgStr Then
            If Start + Length <= lgStr Then
                Return str.Substring(Start - 1, Length)
            Else
                Return str.Substring(Start - 1)
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' This Method compares a string to a pattern. The search pattern can contain wildcard characters:
    ''' * stands for any string
    ''' # stands for any digit
    ''' ? stands for any character
    ''' e.g. "strin*" matches "strings" and "string".
    ''' "string?" matches "strings" or "stringX".
    ''' "string#" only matches "string1" but not "strings" or "string12"
    ''' This Method can be used with VB's Like Operator:
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="pattern"></param>
    ''' <returns></returns>
    Public Shared Function CompareLike(Value As String, pattern As String) As Boolean
        ' Forwards to IsLike. Literal characters are compared case-sensitively.
        Return IsLike(Value, pattern)
    End Function
    ''' <summary>
    ''' Walks the pattern with i and the text with j. The match succeeds only if the text is
    ''' consumed exactly when the pattern ends. A "?" may push j one past the end; the check at the
    ''' top of the loop or the final j = s.Length then rejects it.
    ''' </summary>
    Private Shared Function IsLike(ByVal s As String, ByVal pattern As String) As Boolean
        Dim j As Integer = 0 ' Position im Text
        Dim i As Integer = 0 ' Position im Pattern

        Do While i < pattern.Length
            If j > s.Length Then
                Return False
            End If
            ' Interlocked.Increment raises i first, and Min(new i, new i - 1) selects the old i.
            ' The net effect is to read pattern(i) and then advance i, like a post-increment.
            Dim ch As Char = pattern(Math.Min(System.Threading.Interlocked.Increment(i), i - 1))
            Select Case ch
                Case "?"c
                    ' Dieses Zeichen ist beliebig, wird akzeptiert -> gehe weiter im Text
                    j += 1

                Case "#"c
                    ' Nur eine Ziffer akzeptieren
                    If j >= s.Length OrElse Not Char.IsDigit(s(j)) Then
                        Return False
                    End If
                    j += 1

                ' A "*" followed by more pattern jumps j to the first occurrence of the next
                ' pattern character, which is searched for literally even if it is itself a
                ' wildcard. For example, "a*b" against "abab" stops at the first b, leaves j = 2
                ' after matching b, and returns False. A trailing "*" accepts the rest of the
                ' text.
                Case "*"c
                    ' Alles akzeptieren bis zum Auftauchen des nächsten Zeichens im 
                    ' Pattern
                    If i < pattern.Length Then
                        Dim nextChar As Char = pattern(i)
                        Dim p As Integer = s.IndexOf(nextChar, j)
                        If p < 0 Then
                            Return False
                        End If
                        j = p
                    Else
                        ' Am Ende des Patterns ist alles erfüllt.
                        j = s.Length
                        Exit Do
                    End If
                Case Else
                    If j >= s.Length OrElse ch <> s(j) Then
                        Return False
                    End If
                    j += 1
            End Select
        Loop

        'Hat der TEXT durchgehalten, bis das PATTERN fertig war?
        'Nur dann trifft es voll und ganz zu.
        Return (j = s.Length)
    End Function


    ''' <summary>

    ''' Replaces a given string in another String given a string comparison
    ''' </summary>
    ''' <param name="originalString">Original text</param>
    ''' <param name="oldValue">String to be replaced</param>
    ''' <param name="newValue">New value</param>
    ''' <param name="comparisonType">A <see cref="StringComparison"></see> value to set the string comparison method</param>
    ''' <returns>A String with the new string replaced</returns>
    Public Shared Function Replace(originalString As String, oldValue As String, newValue As String, comparisonType As StringComparison) As String
        ' Replaces using the given StringComparison. Empty or Nothing input, an empty oldValue, or
        ' a Nothing newValue returns originalString unchanged. After each hit the search resumes
        ' after the inserted newValue, so the loop ends even if newValue contains oldValue. For
        ' example, Replace("aaa", "a", "aa", Ordinal) gives "aaaaaa".
        Dim startIndex As Integer
        If Not String.IsNullOrEmpty(originalString) AndAlso
         Not String.IsNullOrEmpty(oldValue) AndAlso
         (newValue IsNot Nothing) Then
            Do
                startIndex = originalString.IndexOf(oldValue, startIndex, comparisonType)
                If startIndex = -1 Then Exit Do
                originalString = originalString.Substring(0, startIndex) & newValue & originalString.Substring(startIndex + oldValue.Length)
                startIndex += newValue.Length
            Loop
        End If
        Return originalString
    End Function

    ''' <summary>
    ''' Instance member, so calling it needs an FktString instance. The Replace parameter hides the
    ''' Shared Replace function inside this body. Find is compared ignoring case. When it matches,
    ''' its length is cut from Path, RemoveCharsRef with "\" is applied to both parts, and the parts
    ''' are joined. A backslash is put between them when MitBackSlashInMitte is set.
    ''' </summary>
    Public Function RplPathStart(Path As String, Find As String, Replace As String,
                                 Optional MitBackSlashInMitte As Boolean = False) As String
        If Path.StartsWith(Find, StringComparison.OrdinalIgnoreCase) Then
            Path = Path.Text_Ohne_Links(Find.Length)
            Path.RemoveCharsRef("\", True, True)
            Replace.RemoveCharsRef("\", False, True)

            If MitBackSlashInMitte Then
                Replace &= "\"
            End If

            Path = Replace & Path
        End If
        Return Path
    End Function

    ''' <summary>
    ''' Concatenates Text Anzahl times. An Anzahl of zero or less gives "".
    ''' </summary>
    Public Shared Function MalN(Text As String, Anzahl As Integer) As String
        Dim result As String = ""
        For z = 1 To Anzahl
            result &= Text
        Next
        Return result
    End Function

    ''' <summary>
    ''' Prüft, ob in einem Text Zeichen OHNE Ziffern vorhanden sind
    ''' </summary>
    ''' <param name="Zeichen"></param>
    ''' <returns></returns>
    Public Shared Function IsCharZiffer(Zeichen As Char) As Boolean
        ' Only ASCII '0' to '9' return True; other Unicode digits return False.
        Select Case Zeichen
            Case "0"c To "9"c
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Prüft, ob in einem Text Zeichen mit Ziffern vorhanden sind
    ''' </summary>
    ''' <param name="Zeichen"></param>
    ''' <returns></returns>
    Public Shared Function IsCharZeichen(Zeichen As Char) As Boolean
        ' The character is upper-cased and then tested against ASCII A to Z, so letters such as ä
        ' return False.
        Zeichen = Zeichen.ToUpper
        Select Case Zeichen
            Case "A"c To "Z"c
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Each character from GetInvalidPathChars is passed to the Shared Replace as a one-character
    ''' string and swapped for ErsetzenMit, ignoring case.
    ''' </summary>
    Public Shared Function RPL_ToValidFolderName(Text As String, Optional ErsetzenMit As String = "_") As String
        Dim l As Char() = IO.Path.GetInvalidPathChars
        For Each c In l
            Text = Replace(Text, c, ErsetzenMit, StringComparison.OrdinalIgnoreCase)
        Next
        Return Text
    End Function
    ''' <summary>
    ''' The search strings are applied in sequence, so a later entry also sees the output of earlier
    ''' replacements. A Nothing list returns Text unchanged.
    ''' </summary>
    Public Shared Function RPL_AlleZeichen(Text As String, TextToFind As IEnumerable(Of String), Optional ErsetzenMit As String = "_") As String
        If TextToFind Is Nothing = False Then
            For Each c In TextToFind
                Text = Replace(Text, c, ErsetzenMit, StringComparison.OrdinalIgnoreCase)
            Next
        End If

        Return Text
    End Function

    Public Shared Function RPL_ESC(Text As String, Optional NL As String = vbNewLine, Optional Tab As String = vbTab) As String
        ' Turns the literal two-character sequences backslash-n and backslash-t into NL and Tab.
        Return Text.RplN("\n", NL, "\t", Tab)
    End Function


    Public Shared Function Umlaute_Ersetzen_To_Umlaut(Text As String) As String
        ' Text is ByVal here, so RPL_Mit_GrKl changes only the local copy, which is then returned.
        ' Each ä, ü and ö becomes its two-letter form and ß is left alone, unlike
        ' Umlaute_ErsetzenReverse.
        RPL_Mit_GrKl(Text, "ä", "ae", "ü", "ue", "ö", "oe", "Ä", "AE", "Ü", "UE", "Ö", "OE")
        Return Text
    End Function
    Public Shared Sub Umlaute_Ersetzen(ByRef Text As String)
        ' Turns two-letter sequences into umlauts and ss into ß wherever they occur, including
        ' inside ordinary words. For example, "Strasse" becomes "Straße" and "Frauen" becomes
        ' "Fraün".
        RPL_Mit_GrKl(Text, "ae", "ä", "ue", "ü", "oe", "ö", "AE", "Ä", "UE", "Ü", "OE", "Ö", "ss", "ß")
    End Sub
    Public Shared Sub Umlaute_ErsetzenReverse(ByRef Text As String)
        RPL_Mit_GrKl(Text, "ä", "ae", "ü", "ue", "ö", "oe", "Ä", "AE", "Ü", "UE", "Ö", "OE", "ß", "ss")
    End Sub
    ''' <summary>
    ''' Von_Mit holds alternating search and replacement strings, applied in order with
    ''' String.Replace, which is ordinal and case-sensitive. An odd number of entries makes
    ''' Von_Mit(z + 1) throw IndexOutOfRangeException on the last pair.
    ''' </summary>
    Public Shared Sub RPL_Mit_GrKl(ByRef Text As String, ParamArray Von_Mit As String())
        If Text = "" Then
            Exit Sub
        End If

        Dim Von As String
        Dim Mit As String
        For z = 0 To Von_Mit.GetUpperBound(0) Step 2
            Von = Von_Mit(z)
            Mit = Von_Mit(z + 1)
            Text = Text.Replace(Von, Mit)
        Next

    End Sub

    ''' <summary>
    ''' Runs Umlaute_Ersetzen first and then turns underscores into spaces. For example,
    ''' "Gruen_Wert" becomes "Grün Wert".
    ''' </summary>
    Public Shared Sub Umlaute_Ersetzen_Fuer_Enum(ByRef Text As String)
        Umlaute_Ersetzen(Text)
        Text.RplRef("_", " ", StringComparison.OrdinalIgnoreCase)
    End Sub

    ''' <summary>
    ''' Puts Trenn between every pair of entries, including empty ones. A Nothing entry adds nothing
    ''' but still gets its separators.
    ''' </summary>
    Public Shared Function TexteVerbinden(Trenn As String, ParamArray Verbinden() As String) As String
        Dim result As String = ""
        For t = 0 To Verbinden.Length - 1
            If t > 0 Then
                result &= Trenn
            End If
            result &= Verbinden(t)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Verbind die Texte zu einem und verhindert dabei gleichzeitig doppelte Trenner
    ''' Texte die in Klammer genommen werden sollen mit Aufruf "\"
    ''' </summary>
    ''' <param name="Trenn"></param>
    ''' <param name="Trim"></param>
    ''' <param name="TexteInKlammern"></param>
    ''' <param name="Texte"></param>
    ''' <returns></returns>
    Public Shared Function TextCombine(Trenn As String, Trim As Boolean, TexteInKlammern As Boolean, ParamArray Texte As String()) As String
        ' With Trim set, each entry is trimmed first. Entries that end up empty are dropped, and
        ' separators appear only between kept entries. For example, TextCombine(", ", True, True,
        ' "a", " ", "b") returns "(a), (b)".
        Dim Res As String = ""

        For Each Data As String In Texte
            If Trim Then
                Data.TrimOkRef()
            End If
            If Data = "" Then
                Continue For
            End If

            If TexteInKlammern Then
                Data = "(" & Data & ")"
            End If

            If Res <> "" Then
                Res &= Trenn
            End If
            Res &= Data

        Next
        Return Res
    End Function
    Public Shared Function EinKlammern(Text As String, AuchWennLeer As Boolean, AuchWennBereitsEingeklammert As Boolean) As String

        Text.TrimOkRef()

        ' Comparing a Boolean with Nothing tests for False. So with AuchWennLeer False an empty
        ' text returns "", and with True it becomes "()".
        If AuchWennLeer = Nothing Then
            If Text = "" Then
                Return ""
            End If
        End If

        ' Without AuchWennBereitsEingeklammert only a missing bracket is added, so "(abc" becomes
        ' "(abc)". With it both brackets are always added, so "(x)" becomes "((x))".
        If AuchWennBereitsEingeklammert OrElse Not Text.StartsWith("(", StringComparison.Ordinal) Then
            Text = "(" & Text
        End If
        If AuchWennBereitsEingeklammert Or CStr(Text.Last) <> ")" Then
            Text &= ")"
        End If

        Return Text
    End Function

    ''' <summary>
    ''' Setzt Text vor/nach einen Text, ABER NUR WENN DIESER VOR/NACH nicht schon Teil des Textes sind
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="Davor"></param>
    ''' <param name="Danach"></param>
    ''' <returns></returns>
    Public Shared Function Setze_Text_Vor_Nach(Text As String, Davor As String, Danach As String) As String
        ' StartsWith and EndsWith with a string use the current culture. An empty Davor or Danach
        ' always counts as present, so nothing is added for it. For example, ("abc", "[", "]")
        ' gives "[abc]".
        If Text.StartsWith(Davor) = False Then
            Text = Davor & Text
        End If
        If Text.EndsWith(Danach) = False Then
            Text &= Danach
        End If
        Return Text
    End Function

    ''' <summary>
    ''' Search resumes after each match, so hits never overlap. For example, "aaaa" searched for
    ''' "aa" gives {0, 2}. An empty SucheNach gives an empty array.
    ''' </summary>
    Public Shared Function IndexOf_Alle(SucheIn As String, SucheNach As String) As Integer()
        Dim res As New List(Of Integer)
        If SucheNach <> "" Then
            Dim lgSuchText As Integer = SucheNach.Length
            Dim ind As Integer
            Do
                ind = SucheIn.IndexOf(SucheNach, ind)
                If ind = -1 Then Exit Do
                res.Add(ind)
                ind += lgSuchText
            Loop
        End If

        Return res.ToArray
    End Function

    ''' <summary>
    ''' Hier wird Regex verwendet um festzustellen, ob eine Mail-Adresse brauchbar ist 
    ''' </summary>
    ''' <param name="MailAdresse"></param>
    ''' <returns></returns>
    Public Shared Function CheckEMail(MailAdresse As String) As Boolean
        If MailAdresse = "" Then Return False
        ' Local part made of word characters, dots and hyphens. Then optional dotted labels, one
        ' label of 2 to 63 characters, a dot, and a top-level part of at least two ASCII letters.
        ' A single-character domain label directly before the top-level part is rejected.
        Dim Pattern As String = "^[\w\.\-]+@([\w\-]+\.)*[\w\-]{2,63}\.[a-zA-Z]{2,}$"
        Dim MatchExp As New Text.RegularExpressions.Regex(Pattern)
        Return MatchExp.IsMatch(MailAdresse)
    End Function
    Public Shared Function Hole_TextVonArray_EN(Trenn As String, Enums As IEnumerable) As String
        Dim Res As String = ""
        ' A separator is added only once Res is non-empty. Leading values whose ToString is ""
        ' therefore vanish without a separator.
        For Each Wert As Object In Enums
            If Res <> "" Then
                Res &= Trenn
            End If
            Res &= Wert.ToString
        Next
        Return Res
    End Function
    Public Shared Function Hole_TextVonArray_INTs(Trenn As String, Texte As Integer()) As String
        Dim Res As String = ""
        ' A Nothing array returns "".
        If Texte Is Nothing = False Then
            For t = 0 To Texte.Length - 1
                If t > 0 Then
                    Res &= Trenn
                End If
                Res &= Texte(t).ToString
            Next
        End If
        Return Res
    End Function

    Public Shared Function Hole_TextVonArray(Trenn As String, Texte As String()) As String
        ' Delegates with the full index range.
        Return Hole_TextVonArray(Trenn, Texte, 0, Texte.Length - 1)
    End Function
    ''' <summary>
    ''' Out-of-range indices are clamped. A negative IndBis means "to the end". For example, {"a",
    ''' "b", "c"} with "-", IndStart 1 and IndBis -1 gives "b-c".
    ''' </summary>
    Public Shared Function Hole_TextVonArray(Trenn As String, Texte As String(), IndStart As Integer, IndBis As Integer) As String
        Dim Res As String = ""
        If Texte Is Nothing = False Then
            If IndStart < 0 Then IndStart = 0
            If IndBis < 0 Then IndBis = Texte.Length - 1
            If IndBis > Texte.Length - 1 Then IndBis = Texte.Length - 1

            For t = IndStart To IndBis
                If t > IndStart Then
                    Res &= Trenn
                End If
                Res &= Texte(t)
            Next
        End If
        Return Res
    End Function
    ''' <summary>
    ''' The separator depends on the builder length, so leading empty lines are joined without
    ''' separators. Nothing as the sequence returns "".
    ''' </summary>
    Public Shared Function GetText_FromArray(Array As IEnumerable(Of String), Optional Trenn As String = vbTab) As String
        If Array Is Nothing = True Then Return ""
        Dim builder As New Text.StringBuilder
        For Each Zeile As String In Array
            If builder.Length <> 0 Then
                builder.Append(Trenn)
            End If
            builder.Append(Zeile.ToString)
        Next
        Return builder.ToString
    End Function
    ''' <summary>
    ''' Like MalN but with Trenn between the copies. For example, ("ab", 3, "-") gives "ab-ab-ab".
    ''' An empty Text keeps the builder empty, so no separators are written either.
    ''' </summary>
    Public Shared Function Multiple(Text As String, Anzahl As Integer, Optional Trenn As String = "") As String
        Dim builder As New System.Text.StringBuilder
        For z = 1 To Anzahl
            If builder.Length > 0 Then
                If Trenn <> "" Then
                    builder.Append(Trenn)
                End If
            End If
            builder.Append(Text)
        Next
        Return builder.ToString
    End Function

    ''' <summary>
    ''' Returns the German word for 0 to 9 and "" for any other value.
    ''' </summary>
    Public Shared Function Ziffer_als_Wort(Ziffer_0b9 As Integer) As String
        Dim res As String = ""
        Select Case Ziffer_0b9
            Case 0
                res = "null"
            Case 1
                res = "eins"
            Case 2
                res = "zwei"
            Case 3
                res = "drei"
            Case 4
                res = "vier"
            Case 5
                res = "fünf"
            Case 6
                res = "sechs"
            Case 7
                res = "sieben"
            Case 8
                res = "acht"
            Case 9
                res = "neun"

        End Select

        Return res


    End Function


    ''' <summary>
    ''' The TrimOk result is only used for the emptiness test. The first non-blank entry is returned
    ''' untrimmed, and "" is returned if every entry is blank.
    ''' </summary>
    Public Shared Function Hole_ErstenNichtLeerenText(ParamArray Texte As String()) As String
        For Each TEXT As String In Texte
            If TrimOk(TEXT) <> "" Then
                Return TEXT
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Removes every occurrence of the whole string Zeichen, not of its individual characters. For
    ''' example, ("a-b-c", "-") gives "abc".
    ''' </summary>
    Public Shared Function EntfernenZeichen(ByVal Text As String, ByVal Zeichen As String) As String
        If Text = "" OrElse Zeichen = "" Then
            Return Text
        Else
            Return Text.Replace(Zeichen, "")
        End If
    End Function

    ''' <summary>
    ''' Füllt X Zetichen mit einem Text auf
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="Anzahl"></param>
    ''' <returns></returns>
    Public Shared Function Fill(Text As String, Anzahl As Integer) As String
        ' Same result as MalN: Text repeated Anzahl times, and "" for zero or less.
        Dim result As String = ""
        For z = 1 To Anzahl
            result &= Text
        Next
        Return result
    End Function

    ''' <summary>
    ''' Nothing, empty and whitespace-only entries all count as empty. An empty array returns True.
    ''' </summary>
    Public Shared Function TextArrayKomplettLeer(Texte As String()) As Boolean
        For Each Element In Texte
            If Not String.IsNullOrWhiteSpace(Element) Then
                Return False
            End If
        Next
        Return True
    End Function


    Public Shared Function HoleTextWhenEmpty(TextOK As String, TextWhenEmpty As String) As String
        ' VB's = treats Nothing as "", so a Nothing TextOK also yields TextWhenEmpty.
        If TextOK = "" Then
            Return TextWhenEmpty
        End If
        Return TextOK
    End Function

    Public Shared Function FromBool(Value As Boolean, Optional sTRUE As String = "x", Optional sFALSE As String = "-") As String
        Return If(Value, sTRUE, sFALSE)
    End Function

    ''' <summary>
    ''' Viel Text enthält viele 'REPLACE'-Aufrufe. 
    ''' Diese Funktion behält alle gültigen NICHTS_LEER-Zeichen als Text übrig, 
    ''' in dem sie ALLE ANDEREN NICHTS_LEER-Zeichen LÖSCHT
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="GueltigeZeichen"></param>
    ''' <returns></returns>
    Public Shared Function Hole_NurZeichen(Text As String, GueltigeZeichen As String) As String
        ' Keeps only the characters that occur in GueltigeZeichen, preserving the order they have
        ' in Text, and compares case-sensitively. For example, ("a1b2", "0123456789") gives "12".
        Dim Result As String = ""
        For Each c As Char In Text
            If GueltigeZeichen.Contains(c) Then
                Result &= c
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Which Text Compare
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="toCheck"></param>
    ''' <param name="comp"></param>
    ''' <returns></returns>
    Public Shared Function Contains(source As String, toCheck As String, comp As StringComparison) As Boolean
        ' Either argument being Nothing gives False. An empty toCheck is found at index 0 and
        ' gives True.
        Return source IsNot Nothing AndAlso toCheck IsNot Nothing AndAlso source.IndexOf(toCheck, comp) >= 0
    End Function
    ''' <summary>
    ''' Kombination aus contains und Zeichenliste
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="toChecks"></param>
    ''' <param name="comp"></param>
    ''' <returns></returns>
    Public Shared Function Contains(source As String, toChecks As IEnumerable(Of String), comp As StringComparison) As Boolean
        ' True as soon as any entry matches. An empty list gives False.
        For Each Check In toChecks
            If Contains(source, Check, comp) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Splits on "/" and then each piece on "=". The key is the last space-separated word before
    ''' "=", and any text after a second "=" is dropped. For example, "prog /a=1 /b = x y" gives a →
    ''' "1" and b → "x y". NameValueCollection.Add keeps duplicate keys, so they read back
    ''' comma-joined.
    ''' </summary>
    Public Shared Function Parse_Commandline_ARGs(Commandline As String) As Collections.Specialized.NameValueCollection
        Dim res As New Specialized.NameValueCollection
        Dim alles = Commandline.Split(New Char() {"/"c})
        For Each A As String In alles
            A = A.TrimOk
            If A <> "" Then
                Dim AB = A.Split(New Char() {"="c})
                If AB.Length > 1 Then
                    Dim Key = AB(0)
                    Key = Key.TrimOk().Split(" "c).Last
                    Dim Value = AB(1)
                    res.Add(Key, Value.TrimOk)
                End If
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' The default ReplaceChar "" deletes each invalid file-name character instead of replacing it.
    ''' </summary>
    Public Shared Function ToValidFilename(Filename As String, Optional ReplaceChar As String = "") As String
        Dim l As Char() = IO.Path.GetInvalidFileNameChars
        For Each c In l
            Filename = Replace(Filename, c, ReplaceChar, StringComparison.OrdinalIgnoreCase)
        Next
        Return Filename
    End Function

    ''' <summary>
    ''' An empty or unknown name does not throw here. The GetEncoding exception is swallowed, and
    ''' Encoding.Default is returned.
    ''' </summary>
    Public Shared Function Hole_Encoding_Von_Name(EncodingName As String) As Text.Encoding
        Dim Result As Text.Encoding = Nothing
        If EncodingName <> "" Then
            Try
                Result = Text.Encoding.GetEncoding(EncodingName)
            Catch ex As Exception
            End Try
        End If
        If Result Is Nothing Then
            Result = Text.Encoding.Default
        End If
        Return Result
    End Function

    Public Shared Function GetAllLinesFromFileInKopie(FullFilename As String, Encoding As Text.Encoding) As IEnumerable(Of String)
        ' Copies the file over a fixed temp name in the temp folder, reads the lines from that
        ' copy, and then deletes it.
        Dim Temp As String = IO.Path.Combine(IO.Path.GetTempPath, "FileToCopy.tmp")
        IO.File.Copy(FullFilename, Temp, True)
        Dim Result = IO.File.ReadAllLines(Temp, Encoding)
        IO.File.Delete(Temp)
        Return Result
    End Function
    Public Shared Function TextToStream(Text As String, Optional SetPositionTo0 As Boolean = True) As IO.MemoryStream
        Dim Result As New IO.MemoryStream
        ' UTF8Encoding(False) writes no byte-order mark, and leaveOpen True keeps the MemoryStream
        ' usable after the writer is disposed. The position is reset so that the caller can read
        ' from the start.
        Using w As New IO.StreamWriter(Result, New System.Text.UTF8Encoding(False), 1024, True)
            w.Write(Text)
            w.Flush()
        End Using
        If SetPositionTo0 = True Then Result.Position = 0
        Return Result
    End Function

    Public Shared Function GetStringsToUseReal(ItemsSource As IEnumerable(Of String), Optional ItemsUse As IEnumerable(Of String) = Nothing, Optional ItemsNotUse As IEnumerable(Of String) = Nothing) As List(Of String)
        If ItemsUse Is Nothing Then
            ItemsUse = New String() {}
        End If

        ' An empty or missing ItemsUse means every source item is allowed. ItemsNotUse is then
        ' subtracted, ignoring case. For example, source {A, B, C}, no ItemsUse and ItemsNotUse
        ' {b} gives {A, C}.
        If ItemsUse.Count = 0 Then
            ItemsUse = ItemsSource
        End If

        If ItemsNotUse Is Nothing Then
            ItemsNotUse = New String() {}
        End If

        Dim res As New List(Of String)
        For Each item In ItemsSource
            Select Case True
                ' This branch has an empty body, so an item missing from ItemsUse is not added and
                ' the loop moves on.
                Case Not ItemsUse.Contains(item, StringComparison.OrdinalIgnoreCase)
                    ' Wenn das Element nicht in der Liste ist, was überhaupt Verwendung finden soll, dann überspringen
                    ' ist es aber ein spezieller, der eh nicht verwendet wird, dann prüfen wir hier:
                Case ItemsNotUse.Contains(item, StringComparison.OrdinalIgnoreCase)
                    ' JA
                    Continue For
                Case Else
                    ' Hier sind dann alle Element die Pro Anmeldeinfo verwendet werden
                    res.Add(item)
            End Select
        Next
        Return res
    End Function


    ''' <summary>
    ''' Builds name/value pairs by reflection for the listed public properties. A missing property
    ''' shows "nicht vorhanden" and a null value shows "Nothing". Each pair is appended to Result
    ''' through ThRef with LimiterProperties. A Nothing obj gives "".
    ''' </summary>
    Public Shared Function GetTextPropertiesNameValue(obj As Object, PropertiyNames As IEnumerable(Of String), Optional LimiterNameValue As String = "=", Optional LimiterProperties As String = ", ") As String
        Dim Result As String = ""
        If obj Is Nothing = False Then
            Dim tt = obj.GetType
            For Each PropName In PropertiyNames
                Dim txt As String = ""
                Dim tp = tt.GetProperty(PropName)
                If tp Is Nothing Then
                    txt = "nicht vorhanden"
                Else
                    Dim ValueT = tp.GetValue(obj)
                    If ValueT Is Nothing Then
                        txt = "Nothing"
                    Else
                        txt = ValueT.ToString
                    End If
                End If

                Result.ThRef($"{PropName}{LimiterNameValue}{txt}", LimiterProperties)
            Next
        End If
        Return Result
    End Function

    Public Shared Sub CheckErsetztenLetztesZeichen(ByRef Text As String, CheckForReplace As Char, Replace As String)
        ' Swaps only the final character. For example, "a," with ',' and "." gives "a.".
        If Text.EndsWith(CheckForReplace) Then
            Text = Text.Substring(0, Text.Length - 1) & Replace
        End If
    End Sub

#Region "Bereich = ... (Links/Rechts/Entfernen)"

#Region "rechts"
    ''' <summary>
    ''' Ist irgendwie anders, als das Alte, deswegen UMBENANNT
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="Rechts"></param>
    Public Shared Sub Text_Rechts(ByRef Text As String, Rechts As String, Optional SollVorhandenSein As Boolean = True)
        ' Text soll enden anch dem Wert in "Rechts"

        Dim len As Integer = Rechts.Length
        ' With SollVorhandenSein the suffix is appended if it is missing; otherwise an existing
        ' suffix is cut off. The test uses = on Right(Text, len), unlike Text_Entfernen_Links,
        ' which ignores case explicitly.
        If SollVorhandenSein Then
            If Right(Text, len) <> Rechts Then
                Text &= Rechts
            End If
        Else
            If Right(Text, len) = Rechts Then
                Text = FktString.Text_Ohne_Rechts(Text, len)
            End If
        End If
    End Sub
    Public Shared Sub Text_Links(ByRef Text As String, Links As String, Optional SollVorhandenSein As Boolean = True)
        Dim len As Integer = Links.Length
        ' Mirror of Text_Rechts for the start of the string, using Left and Text_Ohne_Links.
        If SollVorhandenSein Then
            If Left(Text, len) <> Links Then
                Text = Links & Text
            End If
        Else
            If Left(Text, len) = Links Then
                Text = FktString.Text_Ohne_Links(Text, len)
            End If
        End If
    End Sub


#Region "UPDATE/VERSTECKEN/...."
    ''' <summary>
    ''' Drops the first AnzLinksWeg characters by keeping the rightmost Length - AnzLinksWeg of
    ''' them. For example, ("abcdef", 2) gives "cdef", and a negative count returns Text unchanged.
    ''' </summary>
    Public Shared Function Text_Ohne_Links(Text As String, AnzLinksWeg As Integer) As String
        If Text = "" Then
            Return ""
        ElseIf AnzLinksWeg < 0 Then
            Return Text
        Else
            Return Right(Text, Text.Length - AnzLinksWeg)
        End If
    End Function
    Public Shared Function Text_Ohne_Rechts(Text As String, AnzRechtsWeg As Integer) As String
        ' Keeps all but the last AnzRechtsWeg characters. For example, ("abcdef", 2) gives "abcd".
        Return Left(Text, Text.Length - AnzRechtsWeg)
    End Function
#End Region
    Public Shared Sub Text_Entfernen_Links(ByRef Text As String, Wegnehmen As String)
        Dim len As Integer = Wegnehmen.Length
        ' The prefix is compared with OrdinalIgnoreCase, so "ABCdef" minus "abc" gives "def".
        If String.Equals(Left(Text, len), Wegnehmen, StringComparison.OrdinalIgnoreCase) Then
            Text = Text_Ohne_Links(Text, len)
        End If
    End Sub

    Public Shared Sub Text_Entfernen_Rechts(ByRef Text As String, Wegnehmen As String)
        ' An empty Wegnehmen is skipped. The suffix is compared with =, unlike the left-hand
        ' variant.
        If Wegnehmen <> "" Then
            Dim len As Integer = Wegnehmen.Length
            If Right(Text, len) = Wegnehmen Then
                Text = Text_Ohne_Rechts(Text, len)
            End If
        End If
    End Sub

#End Region

#End Region

    Public Shared Function Hole_Zufalls_Zeichen(Anz As Integer) As String
        Dim Result As String = ""
        ' A new Random per call is seeded from the clock. On .NET Framework, calls in quick
        ' succession can repeat the same values.
        Dim rnd As New System.Random
        For z = 1 To Anz
            ' Next(16) gives 0 to 15, so only the letters A to P appear.
            Dim AsciiNum As Integer = rnd.Next(16)
            Result &= ChrW(AsciiNum + Asc("A"))
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Ermöglicht die Eingabeliste zu bestimmen
    ''' </summary>
    ''' <param name="Anz"></param>
    ''' <param name="AllowedChars"></param>
    ''' <returns></returns>
    Public Shared Function Hole_Zufalls_Zeichen(Anz As Integer, AllowedChars As IEnumerable(Of Char)) As String
        ' An IList(Of Char) is reused as is. Any other sequence, such as a String, is copied into
        ' a List so that it can be indexed. CountAllowerChars is the highest valid index and is
        ' passed to FktZahlen.Zufallszahl as the upper bound.
        Dim listTemp As IList(Of Char) = TryCast(AllowedChars, IList(Of Char))
        If listTemp Is Nothing Then
            listTemp = New List(Of Char)(AllowedChars)
        End If

        Dim CountAllowerChars As Integer = listTemp.Count - 1

        Dim Result As String = ""
        For t = 1 To Anz
            Dim AsciiNum As Integer = FktZahlen.Zufallszahl(0, CountAllowerChars)
            Result &= listTemp(AsciiNum)
        Next
        Return Result
    End Function

    Public Shared Function GetCharsFormToAscii(AsciiFromLst As IEnumerable(Of Byte), AsciiToInclLst As IEnumerable(Of Byte)) As List(Of Char)
        Dim res As New List(Of Char)
        ' Entry t of both lists forms one inclusive character range. For example, From {65} and To
        ' {67} gives A, B and C. AsciiToInclLst must have at least as many entries as
        ' AsciiFromLst.
        For t = 0 To AsciiFromLst.Count - 1
            Dim aFrom = AsciiFromLst(t)
            Dim ato = AsciiToInclLst(t)
            For c = aFrom To ato
                res.Add(c.Chr)
            Next
        Next
        Return res
    End Function
    ''' <summary>
    ''' Liefert eine Liste mit Zeichen von a-z
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetCharsLettersLower() As List(Of Char)
        Return New List(Of Char)("abcdefghijklmnopqrstuvwxyz")
    End Function
    ''' <summary>
    ''' Liefert eine Liste mit Ziffern 0-9
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetCharsDigits() As List(Of Char)
        Return New List(Of Char)("0123456789")
    End Function

    Public Shared Function Hole_Zufalls_Zeichen(AnzLetterUpper As Integer, AnzLetterLower As Integer, AnzDigits As Integer, AnzSpecial As Integer,
                                                  Optional SpecialChars As IEnumerable(Of Char) = Nothing) As String

        Dim Temp As New List(Of Char)
        ' Draws the requested number of characters per category. The default special set is used
        ' only when special characters are requested and none are given.
        Temp.AddRange(Hole_Zufalls_Zeichen(AnzLetterUpper, "ABCDEFGHIJKLMNOPQRSTUVWXYZ"))
        Temp.AddRange(Hole_Zufalls_Zeichen(AnzLetterLower, "abcdefghijklmnopqrstuvwxyz"))
        Temp.AddRange(Hole_Zufalls_Zeichen(AnzDigits, "0123456789"))

        If AnzSpecial > 0 Then
            If SpecialChars Is Nothing Then
                SpecialChars = "_!.$%&()=+-*/"
            End If
            Temp.AddRange(Hole_Zufalls_Zeichen(AnzSpecial, SpecialChars))
        End If

        ' Des gibt sicherlich was schöneres als diesen 'Unsinn'
        Dim Result As String = ""
        ' Takes a random element out of Temp until it is empty, which shuffles the pooled
        ' characters. The result length is the sum of the four counts.
        While Temp.Count > 0
            Dim iZahlen As Integer = FktZahlen.Zufallszahl(0, Temp.Count)
            Result &= Temp(iZahlen)
            Temp.RemoveAt(iZahlen)
        End While
        Return Result
    End Function

    Public Shared Function Hole_Zufalls_Ziffer(Anz As Integer) As String
        Dim Result As String = ""
        Dim rnd As New System.Random
        For z = 1 To Anz
            ' Each of the Anz positions is an independent digit from 0 to 9.
            Dim Zahl As Integer = rnd.Next(10)
            Result &= Zahl.ToString
        Next
        Return Result
    End Function
    Public Shared Function Hole_Zufalls_Zeichen_Oder_Ziffer(Anz As Integer) As String
        Dim Result As String = ""
        Dim rnd As New System.Random

        For z = 1 To Anz
            ' A coin flip for each position: 0 gives a letter from A to P, and 1 gives a digit
            ' from 0 to 9.
            Dim Art As Integer = rnd.Next(2)
            Dim Neu As String
            If Art < 1 Then
                Neu = ChrW(rnd.Next(16) + Asc("A")).ToString
            Else
                Neu = rnd.Next(10).ToString
            End If
            Result &= Neu
        Next
        Return Result

    End Function

    Public Shared Function StringCount(Text As String, Find As String, CompareType As StringComparison) As Integer
        ' An empty Find returns -1 rather than 0. Each search restarts one character after the
        ' last hit, so matches may overlap. For example, "aaa" counted for "aa" gives 2, whereas
        ' IndexOf_Alle would give one hit.
        If Find.IsLeer Then
            Return -1
        End If
        Dim res As Integer = 0
        Dim Found As Integer = -1
        Do
            Found = Text.IndexOf(Find, Found + 1, CompareType)
            If Found >= 0 Then
                res += 1
            Else
                Exit Do
            End If
        Loop
        Return res
    End Function

    Public Shared Function RplCaption(Caption As String) As String
        ' Double markers are replaced before single ones, so "$$" becomes one space, while a lone
        ' "$" or "#" is removed. For example, "A$$B" gives "A B" and "A$B" gives "AB".
        ' Regex.Unescape then resolves any remaining backslash escapes.
        Dim res As String = Caption.Ok.RplN("$$", " ", "##", " ", "\n", " ")
        res.RplNRef("$", "", "#", "")
        Return System.Text.RegularExpressions.Regex.Unescape(res)
    End Function
    Public Shared Function RplCaptionHeader(CaptionHeader As String) As String
        ' Same order as RplCaption, but every marker, single or double, becomes a line break.
        Dim res As String = CaptionHeader.Ok.RplN("$$", vbNewLine, "##", vbNewLine, "\n", vbNewLine)
        res.RplNRef("$", vbNewLine, "#", vbNewLine)
        Return System.Text.RegularExpressions.Regex.Unescape(res)
    End Function

    ''' <summary>
    ''' Zeichen_Weg is a set of characters, not a sequence. Leading characters from the set are
    ''' removed one at a time, then trailing ones. For example, Trim("--ab-", "-") gives "ab". Empty
    ''' input or an empty set leaves Exit Try and returns Text unchanged.
    ''' </summary>
    Public Shared Function Trim(ByVal Text As String, ByVal Zeichen_Weg As String, Optional VonLinks As Boolean = True, Optional VonRechts As Boolean = True) As String
        Try
            ' Nichts übergeben, was zu tun wäre
            If Zeichen_Weg = "" OrElse Text = "" Then
                Exit Try
            End If

            ' VonLinks
            If VonLinks Then
                Do While Text.Count > 0
                    Dim ch = Text(0)
                    For t = 0 To Zeichen_Weg.Length - 1
                        If ch = Zeichen_Weg(t) Then
                            Text = FktString.Text_Ohne_Links(Text, 1)
                            ' Continue Do restarts the outer loop and re-checks the new first
                            ' character. Falling out of the For means no character in the set
                            ' matched, so trimming stops.
                            Continue Do
                        End If
                    Next
                    Exit Do
                Loop
            End If

            ' Von Rechts
            Do
                If VonRechts Then
                    If Text.Count > 0 Then
                        Dim ch = Text(Text.Length - 1)
                        For t = 0 To Zeichen_Weg.Length - 1
                            If ch = Zeichen_Weg(t) Then
                                Text = FktString.Text_Ohne_Rechts(Text, 1)
                                Continue Do
                            End If
                        Next
                    End If
                End If
                Exit Do
            Loop

        Catch ex As Exception
            Debugger.Break()
        End Try
        Return Text
    End Function

    Public Shared Function GetIndexOfFirstChar(Text As String, ch As Char, StartFrom As En.RichtungHor) As Integer
        ' Left scans forward and returns the first index of ch. Right scans backward and returns
        ' the last index. For example, "a.b.c" with '.' and Right gives 3. No match gives -1.
        Text = Text.Ok
        Dim StartInd As Integer = 0
        Dim EndInd = Text.Length - 1
        Dim StepInd = 1
        If StartFrom = En.RichtungHor.Right Then
            StartInd = Text.Length - 1
            EndInd = 0
            StepInd = -1
        End If

        For t = StartInd To EndInd Step StepInd
            If Text(t) = ch Then
                Return t
            End If
        Next
        Return -1
    End Function

    Public Shared Function GetTextPartToFirstChar(Text As String, ch As Char, StartFrom As En.RichtungHor) As String
        Text = Text.Ok
        ' Left returns the part before the first ch and Right the part after the last ch. For
        ' example, "a.b.c" with '.' gives "a" for Left and "c" for Right. No match gives "".
        Dim index = GetIndexOfFirstChar(Text, ch, StartFrom)
        If index > -1 Then
            Select Case StartFrom
                Case En.RichtungHor.Left
                    Return Text.Substring(0, index)
                Case En.RichtungHor.Right
                    Return Text.Substring(index + 1)
            End Select

        End If
        Return ""
    End Function

End Class
