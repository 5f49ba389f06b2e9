' Substitutes bracketed placeholders in the text of a draw call, with values taken from an
' ErsetzValue. DO_Replace_Text runs the public ReplacingText event and then DO_Replace_Text1,
' first for the standard text and then for the alternative text. DO_Replace_Text1 finds each
' placeholder, reads its value either directly or by reflection from a given object, and formats
' it according to VarTyp. The module also holds numeric ordering and swap helpers that CMyRect
' uses, plus parsers for dash patterns and a hatch-line builder.
Imports galdaTix.Base
Imports galdaTix.Base.Replace
Imports galdaTix.EN
Imports galdaTix.Intern.Args
Imports galdaTix.Intern.Geo
Imports galdaTix.Publics.Events
Imports RensaBex
Imports RensaBex.Base
Imports IOptiObjects

Namespace Intern.Tools
	Friend Module mTools

		Public Function Get_KeyName(ByVal Teil_Class As String, ByVal Teil_Prop As String) As String
			' ("Rect", "Width") gives "[Rect_Width]".
			Return "[" & Teil_Class & "_" & Teil_Prop & "]"
		End Function

#Region "ReplaceText"

        ''' <summary>Holt den aktuellen Wert als text vor dem eigentlichen Draw und benennt PropInfo besser</summary>
        ''' <remarks>Diese Funktion wird voraussichtlich an drei Orten gebraucht:
        ''' Hier für den Textmarker, für das Output-Grid, dort fliegt die Value raus und für Labels/Boxen die über ID was aufmachen.
        ''' Allerdins ist es auch verführerisch den Wert als RawValue zurückzugeben und zu Formaten, so dass es außerhalb vom Draw leichter ist &amp; intern schon als Zahlen gerechnet wird</remarks> 
        Public Sub DO_Replace_Text(ByVal Args As CArgs_ReplaceText, ByVal ErsetzValue As ErsetzValue, ByVal OB_mit_Values As Object)

            ' One event-args object serves both passes. Its TextToReplace is reset before each
            ' event, so handlers can rewrite the text before the placeholders are substituted.
            Dim EventArgs As New eReplacingText(ErsetzValue, OB_mit_Values)
            EventArgs.TextToReplace = Args.Text_Replaced_Std
            mPublicsEvents.OnReplacingText(Nothing, EventArgs)
            ' The text is passed ByRef and written back into Args on the next line; without that
            ' write-back the substitution would be lost.
            DO_Replace_Text1(Args, ErsetzValue, OB_mit_Values, EventArgs.TextToReplace)
            Args.Text_Replaced_Std = EventArgs.TextToReplace

            EventArgs.TextToReplace = Args.Text_Replaced_Alternativ
            mPublicsEvents.OnReplacingText(Nothing, EventArgs)
            DO_Replace_Text1(Args, ErsetzValue, OB_mit_Values, EventArgs.TextToReplace)
            Args.Text_Replaced_Alternativ = EventArgs.TextToReplace
        End Sub

        Private Sub DO_Replace_Text1(ByVal Args As CArgs_ReplaceText, ByVal ErsetzValue As ErsetzValue, ByVal OB_mit_Values As Object, ByRef Text As String)
            ' An empty text has nothing to replace, so both the event result and the text are left
            ' as they are.
            If Text = "" Then Exit Sub
            Dim DoIt As Boolean
            ' Drops the key's closing "]", so "[A_B]" is searched as "[A_B" and still matches when
            ' a format delimiter follows instead of "]".
            Dim SuchText As String = TextOhneRecht(ErsetzValue.Key, 1)
            'Find '[OHMx' in '100m[OHMxxxx]'
            Dim PosVon As Integer = 1
            Do
                ' InStr is 1-based and CompareMethod.Text matches regardless of case; 0 means no
                ' further placeholder.
                Dim Pos As Integer = InStr(PosVon, Text, SuchText, CompareMethod.Text)
                If Pos < 1 Then Exit Do
                'Trennzeichen und[ GF]' holen
                Dim PosRechte As Integer = InStr(Pos + 1, Text, "]", CompareMethod.Text)
                If PosRechte < 1 Then Exit Do
                ' Set before the check, so a rejected match moves the search past its "]".
                PosVon = PosRechte + 1
                'Ist vor [ ein Zeichen - welches als Trennzeichen gelten darf?
                Dim PosEnd As Integer = Pos + ErsetzValue.Key.Length - 1
                ' Checks the character where the key's "]" would stand. For key "[A_B]" in
                ' "x[A_B]y": Pos=2 and PosEnd=6, which holds "]", so it matches. In "[A_BC]"
                ' position 6 holds "C" and the match is skipped, so a longer key with the same
                ' prefix is not replaced.
                DoIt = Pos_Ist_TrennOder_End(Text, PosEnd, Args.Draw.Args.Appearances.FMT_Limiter)
                If DoIt Then
                    'Script parsen
                    Dim ScriptLen As Integer = PosRechte - Pos + 1
                    If ScriptLen < 1 Then Exit Do
                    Dim SC As String = Mid(Text, Pos, ScriptLen)
                    ' Text between the delimiter and the closing "]", or "" when there is no
                    ' delimiter.
                    Dim FMT As String = Hole_Format(SC, Args.Draw.Args.Appearances.FMT_Limiter)
                    'Value holen in der richtigen Referenz
                    Dim VarValue As Object = Nothing
                    ' Without an object the stored Value is used. Otherwise the property is read
                    ' by reflection from OB_mit_Values.
                    If OB_mit_Values Is Nothing Then
                        VarValue = ErsetzValue.Value
                    Else
                        If ErsetzValue.PropertyInfo Is Nothing Then
                            'führt im ErsetzValue dazu, dass VB-Prop ausgeführt werden. (BezeichnungText)
                        Else
                            ' For name lists the part after the delimiter selects an item by name
                            ' instead of giving a number format.
                            If ErsetzValue.PropertyInfo.PropertyType Is GetType(NameTextLst) Then
                                Dim Lst As NameTextLst = ErsetzValue.PropertyInfo.GetValue(OB_mit_Values, Nothing)
                                If Lst Is Nothing Then
                                Else
                                    Dim NTx As RensaBex.Base.NameText = Lst.ItemByName(FMT)
                                    If NTx Is Nothing Then
                                    Else
                                        VarValue = NTx.Value
                                    End If
                                End If
                            Else
                                VarValue = ErsetzValue.PropertyInfo.GetValue(OB_mit_Values, Nothing)
                            End If
                        End If

                    End If

                    'nach Value-Test format an Value schicken....

                    Dim ResText As String = ""

                    Select Case ErsetzValue.VarTyp
                        Case TypFormatEnum.StringStrg
                            ResText = CStr(VarValue)
                        Case TypFormatEnum.DoubleStrg
                            ResText = If(VarValue Is Nothing, "", VarValue.ToString)
                            ' CDbl(Nothing) yields 0 in VB, so a missing value prints as a
                            ' formatted zero.
                            Dim Wert As Double = CDbl(VarValue)
                            Wert *= ErsetzValue.Faktor
                            ResText = HoleFormatedValueZahl(Wert, ErsetzValue.FMT_Standard, FMT)
                        Case TypFormatEnum.lengthStrg, TypFormatEnum.areaStrg, TypFormatEnum.gainStrg
                            'hier, nach eigenen Standards gehen - vom User über MarkerDesign zu garantieren
                            Dim Wert As Double = CDbl(VarValue)
                            Wert *= ErsetzValue.Faktor
                            Dim FMT_Standard As String = ErsetzValue.FMT_Standard
                            ' For unit types the appearance's unit format replaces
                            ' ErsetzValue.FMT_Standard; a format given in the placeholder still
                            ' wins inside HoleFormatedValueZahl.
                            Select Case ErsetzValue.VarTyp
                                Case TypFormatEnum.lengthStrg
                                    FMT_Standard = Args.Draw.Args.Appearances.UnitFormats.FormatUnitLength
                                Case TypFormatEnum.areaStrg
                                    FMT_Standard = Args.Draw.Args.Appearances.UnitFormats.FormatUnitArea
                                Case TypFormatEnum.gainStrg
                                    FMT_Standard = Args.Draw.Args.Appearances.UnitFormats.FormatUnitGain
                            End Select

                            ResText = HoleFormatedValueZahl(Wert, FMT_Standard, FMT)

                        ' Any VarTyp not handled here leaves ResText "", so the placeholder is
                        ' simply removed.
                        Case TypFormatEnum.BoolChr
                            Dim B As Boolean = CBool(VarValue)
                            ResText = If(B, "*", "")
                    End Select

                    'Blanks von Anfang und Ende löschen
                    If ResText <> "" Then ResText = ResText.Trim(" "c)

                    ' String.Replace replaces every case-sensitive occurrence of SC at once, not
                    ' just the one found. The search then resumes right after the inserted text.
                    Text = Text.Replace(SC, ResText)
                    PosVon = Pos + ResText.Length

                End If 'Pos_Ist_TrennOder_End
            Loop 'until return

        End Sub

        Friend Function HoleFormatedValueZahl(ByVal Value As Double, ByVal FMT_Std As String, ByVal FMT_Direkt As String) As String

            ' A format given in the placeholder overrides the standard one. When both are empty,
            ' plain ToString is used.
            If FMT_Direkt <> "" Then FMT_Std = FMT_Direkt

            If FMT_Std <> "" Then
                Return Format(Value, FMT_Std)
            Else
                Return Value.ToString
            End If

        End Function

        Private Function TextOhneRecht(Text As String, AnzWeg As Integer) As String
            ' Returns Text without its final character.
            Return Text.Substring(0, Text.Length - 1)
        End Function

        Private Function Hole_Format(ByVal SubText As String, ByVal FMT_Trenner As String) As String
            ' Example: SC "[A_B|0.00]" has length 10 and a one-character delimiter at 5. Pos
            ' becomes 6 and L becomes 4, which yields "0.00" and excludes the trailing "]".
            Dim Pos As Integer = InStr(SubText, FMT_Trenner)
            If Pos < 1 Then Return "" 'kein Trenner
            Pos += FMT_Trenner.Length
            Dim L As Integer = SubText.Length - Pos
            Return Mid(SubText, Pos, L)
        End Function

        Private Function Pos_Ist_TrennOder_End(ByVal Text As String, ByVal Pos As Integer, ByVal Trenn As String) As Boolean
            ' Compares the single character at Pos with the delimiter and with "]".
            Dim Z As String = Mid(Text, Pos, 1)
            Select Case Z
                Case Trenn : Return True
                Case "]" : Return True
                Case Else : Return False
            End Select
        End Function

#End Region


#Region "Order"

		''' <summary>
		''' Sorts X and Y separately so that P1 becomes the minimum corner: P1(5,1), P2(2,4) become
		''' P1(2,1), P2(5,4).
		''' </summary>
		Friend Sub Reihenfolge(ByRef P1 As PointF, ByRef P2 As PointF)
			Dim l As Single = P1.X
			Dim r As Single = P2.X
			Order(l, r)
			P2.X = r
			P1.X = l
			Dim o As Single = P1.Y
			Dim u As Single = P2.Y
			Order(o, u)
			P2.Y = u
			P1.Y = o
		End Sub

        ''' <summary>
        ''' Leaves Z1&lt;=Z2; OrderInvers below leaves Z1&gt;=Z2.
        ''' </summary>
        Friend Sub Order(ByRef Z1 As Double, ByRef Z2 As Double)
            If Z1 > Z2 Then Tauschen(Z1, Z2)
        End Sub

        Friend Sub Order(ByRef Z1 As Single, ByRef Z2 As Single)
            If Z1 > Z2 Then Tauschen(Z1, Z2)
        End Sub


        Friend Sub OrderInvers(ByRef Z1 As Double, ByRef Z2 As Double)
            If Z1 < Z2 Then Tauschen(Z1, Z2)
        End Sub

        Friend Sub Tauschen(ByRef Z1 As Double, ByRef Z2 As Double)
            Dim Wert As Double = Z1
            Z1 = Z2
            Z2 = Wert
        End Sub

        Friend Sub Tauschen(ByRef Z1 As Single, ByRef Z2 As Single)
            Dim Wert As Single = Z1
            Z1 = Z2
            Z2 = Wert
        End Sub


        Friend Function Minimum(ByRef Z1 As Double, ByRef Z2 As Double) As Double
            ' On equal values the second argument is returned. Neither argument is changed,
            ' despite being ByRef.
            Return If(Z1 < Z2, Z1, Z2)
        End Function

        Friend Function Minimum(ByRef Z1 As Single, ByRef Z2 As Single) As Single
            Return If(Z1 < Z2, Z1, Z2)
        End Function

#End Region

        Public Function Get_All_Sides() As SideEnum()
            ' The four single sides in a fixed order, without All_Sides.
            Dim res(3) As SideEnum
            res(0) = SideEnum.left
            res(1) = SideEnum.top
            res(2) = SideEnum.right
            res(3) = SideEnum.bottom
            Return res
        End Function


        Public Function Hole_DashPattern(ByVal Patternstring As String) As Single()
            Dim res As New List(Of Single)
            ' Repeated spaces produce empty items, which are skipped below.
            Dim sAr() As String = Split(Patternstring, " ")
            Try
                For Each Item As String In sAr
                    If Item <> "" Then
                        ' Commas become dots because Val always reads a dot as the decimal point,
                        ' so "4  2,5" gives {4, 2.5}. Val stops at the first character it cannot
                        ' read, so "3x" gives 3 and "abc" gives 0.
                        Dim S As Single = Val(Strings.Replace(Item, ",", "."))
                        res.Add(S)
                    End If
                Next
            Catch ex As Exception

            End Try
            ' If an exception occurs, the values parsed before it are still returned.
            Return res.ToArray
        End Function

        'Siehe _Markierung_21_2_2015.jpg
        Public Function Hole_SchraffurLinien(ByVal Line As CLine,
                                              ByVal Abstand As Single,
                                              ByVal Laenge As Single,
                                              ByVal Sides2 As Sides2) As OptiLine

            Dim res As New OptiLine
            Dim IsHor As Boolean = Line.IsHor
            Dim LineLen_Hor As Double = Line.Length

            Dim PPrev As PointF = Line.P1

            Dim dX As Single = 0
            Dim dY As Single = 0
            ' Steps along X for a horizontal line and along Y otherwise.
            If IsHor Then dX = Abstand Else dY = Abstand

            Do
                Dim PNext As PointF = PPrev.Move(dX, dY)
                Dim PEnd As New PointF With {.X = 8, .Y = 8}
                res.Add_Line(PNext, PEnd)
                ' The first point beyond P2 is added before the loop stops. With P1.X=0, P2.X=10
                ' and Abstand=3, segments start at 3, 6, 9 and 12.
                If PNext.X > Line.P2.X Then Exit Do
                If PNext.Y > Line.P2.Y Then Exit Do
                PPrev = PNext
            Loop


            Return res
        End Function

	End Module
End Namespace
