' Draws rectangles, circles and text straight onto a GDI+ Graphics. DrawText fits a text into a
' box by starting at a configured point size and shrinking it in steps down to a minimum. When
' allowed, it also tries the box turned sideways, and it falls back to the alternative text when
' the first does not fit. The size search lives in Hole_Passende_Font and Hole_Passende_Font1,
' which DrawText1 calls once per attempt. DrawText_NurText instead places a measured string beside
' a point using a translation and an optional -90° rotation set on the Graphics.
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports galdaTix.Base
Imports galdaTix.Intern.Draw
Imports galdaTix.Intern.Geo

Namespace Intern.Tools.Text
Friend Module mTools_Text


    ''' <summary>
    ''' The fill uses the float rectangle while the outline uses R.ToR. The border is drawn only for
    ''' a positive width, so a width of 0 gives a fill alone.
    ''' </summary>
    Sub DrawRect(GR As Graphics, Bounds As CMyRect, BackColor As Color, BorderColor As Color, BorderWidth_PIX As Single,
                 DrawBackColor As Boolean, Optional DashStyle As DashStyle = DashStyle.Solid, Optional DashPattern() As Single = Nothing)

        Dim R = Bounds.To_Rf

        If DrawBackColor Then
            Dim H As New SolidBrush(BackColor)
            GR.FillRectangle(H, R)
            H.Dispose()
        End If

        If BorderWidth_PIX > 0 Then
            Dim P As New Pen(BorderColor, BorderWidth_PIX) With {.DashStyle = DashStyle}
            ' In GDI+, setting DashPattern switches the pen to a custom dash, so a given pattern
            ' replaces the effect of DashStyle.
            If DashPattern IsNot Nothing Then P.DashPattern = DashPattern
            GR.DrawRectangle(P, R.ToR)
            P.Dispose()
        End If

    End Sub

    Sub DrawCircle(GR As Graphics, Pcenter As PointF, BackColor As Color, BorderColor As Color, Radius As Single, BorderWidth_PIX As Integer, DrawBackColor As Boolean, Optional DashStyle As DashStyle = DashStyle.Solid)

        ' Bounding square of side 2 * Radius around the centre. A centre of (10, 10) with radius 3
        ' gives (7, 7, 6, 6).
        Dim R = New RectangleF(Pcenter.X - Radius, Pcenter.Y - Radius, 2 * Radius, 2 * Radius)

        If DrawBackColor Then
            Dim H As New SolidBrush(BackColor)
            GR.FillEllipse(H, R)
            H.Dispose()
        End If

        If BorderWidth_PIX > 0 Then
            Dim P As New Pen(BorderColor, BorderWidth_PIX) With {.DashStyle = DashStyle}
            GR.DrawEllipse(P, R)
            P.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' DrawText1 paints the background and border on every attempt. When TextValue does not fit,
    ''' both are painted again over the same box before TextValueAltenativ is tried; if neither
    ''' fits, no text is drawn.
    ''' </summary>
    Sub DrawText(GR As Graphics, App As AppearanceRoZu, BackColor As Color, Bounds_Y1Oben As CMyRect,
                 TextValue As String, TextValueAltenativ As String,
                 StepFontVerkleinern As Single, Draw_BackColor As Boolean, Border As OptiBorder)

        If Not DrawText1(GR, App, BackColor, Bounds_Y1Oben, TextValue, StepFontVerkleinern, Draw_BackColor, Border) Then
            DrawText1(GR, App, BackColor, Bounds_Y1Oben, TextValueAltenativ, StepFontVerkleinern, Draw_BackColor, Border)
        End If
    End Sub

    Private Function DrawText1(GR As Graphics, App As AppearanceRoZu, BackColor As Color, Bounds_Y1Oben As CMyRect,
                 TextValue As String, StepFontVerkleinern As Single, Draw_BackColor As Boolean, Border As OptiBorder) As Boolean

        Dim resOK = False

        Dim R = Bounds_Y1Oben.To_Rf

        ' Hintergrund
        FillRectangle(GR, BackColor, R.ToR, Draw_BackColor)
        ' The brush starts with the back colour and is only used for text after its colour is
        ' switched to the text colour below.
        Dim hg As SolidBrush = New SolidBrush(BackColor)


        Dim F As Font = App.Text.Font.Get_Font(0)

        Dim FMT As New StringFormat
        Set_Align(App.Text.Alignment, FMT)

        Dim FontErgebnis As Font = Nothing
        Dim IstGedreht As Boolean = False
        ' The search sets FontErgebnis and IstGedreht through ByRef; both are used only when it
        ' reports that a size fits.
        If Hole_Passende_Font(GR, R.Size, TextValue, FMT, F, FontErgebnis, App.Text.Font.Text_Start_Hoehe_Points, App.Text.Font.Text_Mindest_Hoehe_Points, StepFontVerkleinern, App.TextDrehenMoeglich, IstGedreht) Then

            resOK = True

            ' Textfarbe
            hg.Color = App.Text.Color
            ' For turned text, a copy of the box is centred on the origin and passed through
            ' Tauschen_XY to match the turned size the font was fitted to. The matrix rotates by
            ' -90° and then appends a move back to the box centre, so the string runs
            ' bottom-to-top inside the original box.
            If IstGedreht Then
                Dim MX = New System.Drawing.Drawing2D.Matrix()
                Dim RNEU = Bounds_Y1Oben.Clone
                RNEU.Move_Rel(-RNEU.Center_X, -RNEU.Center_Y)
                MX.Rotate(-90)
                MX.Translate(Bounds_Y1Oben.Center_X, Bounds_Y1Oben.Center_Y, MatrixOrder.Append)
                RNEU.Tauschen_XY()
                Dim R1 = RNEU.To_Rf
                GR.Transform = MX
                GR.DrawString(TextValue, FontErgebnis, hg, R1, FMT)
                ' ResetTransform sets the identity matrix, which also drops any transform the
                ' caller had set on GR.
                GR.ResetTransform()

            Else
                GR.DrawString(TextValue, FontErgebnis, hg, R, FMT)
            End If

        End If
        hg.Dispose()


        ' The border is drawn after the text, so it lies on top of it.
        If Border.Width_Px > 0 Then
            Draw_Border(GR, R.ToR, App.Border)
        End If

        Return resOK
    End Function

    ''' <summary>
    ''' Builds a box of the measured size spanning (-HS, -VS) to (HS, VS) around the origin and
    ''' moves it by half its size plus Abstand_Pix according to Align. The matrix then rotates first
    ''' when Gedreht and moves the origin to Mittelpunkt. Example: a 40 x 10 measure with
    ''' Abstand_Pix 2 gives VlI -22, VrI 22, VoI 7 and VuI -7, so TopLeft shifts the box by (-22,
    ''' -7).
    ''' </summary>
    Sub DrawText_NurText(GR As Graphics, Font As Font, TextValue As String, Color As Color,
                         Mittelpunkt As PointF, Gedreht As Boolean, Align As ContentAlignment, Abstand_Pix As Integer)

        ' TEXT GRADE IM ZENTRUM auf panel mitte draufsetzen 
        Dim S = GR.MeasureString(TextValue, Font)

        Dim HS = S.Width / 2
        Dim VS = S.Height / 2

        '  NICHT GEDREHT
        Dim VlI = -HS - Abstand_Pix
        Dim VrI = -VlI

        Dim VoI = VS + Abstand_Pix
        ' When Gedreht, the vertical offsets change sign, so Top and Bottom swap their shift
        ' direction in the box's local coordinates before the rotation is applied.
        If Gedreht Then VoI *= -1

        Dim VuI = -VoI

        Dim R = New CMyRect(-HS, -VS, HS, VS)
        Select Case Align
            Case ContentAlignment.TopLeft : R.Move_Rel(VlI, VuI)
            Case ContentAlignment.TopCenter : R.Move_Rel(0, VuI)
            Case ContentAlignment.TopRight : R.Move_Rel(VrI, VuI)
            Case ContentAlignment.MiddleLeft : R.Move_Rel(VlI, 0)
            Case ContentAlignment.MiddleCenter : R.Move_Rel(0, 0)
            Case ContentAlignment.MiddleRight : R.Move_Rel(VrI, 0)
            Case ContentAlignment.BottomLeft : R.Move_Rel(VlI, VoI)
            Case ContentAlignment.BottomCenter : R.Move_Rel(0, VoI)
            Case ContentAlignment.BottomRight : R.Move_Rel(VrI, VoI)
        End Select


        Dim M = New Matrix()
        M.Translate(Mittelpunkt.X, Mittelpunkt.Y, MatrixOrder.Append)
        If Gedreht Then M.Rotate(-90)
        GR.Transform = M

        Dim hg As New SolidBrush(Color)
        ' No StringFormat is passed, so the text starts at the box's top-left corner with default
        ' layout.
        GR.DrawString(TextValue, Font, hg, R.To_Rf)
        hg.Dispose()
        GR.ResetTransform()
    End Sub

#Region "Fonts ermitteln"


    ''' <summary>
    ''' First tries the box as given. Only if no size down to the minimum fits and AuchDrehen is set
    ''' does it retry with Size.Trans; resIstGedreht then stays True even if that retry fails too.
    ''' </summary>
    Private Function Hole_Passende_Font(GR As Graphics, Size As SizeF, Text As String, FMT As StringFormat,
                    Font_Std As Font, ByRef Font_Ergebnis As Font, Text_Start_Hoehe_Points As Single,
                    MindestGroesse_in_Points As Single, SchrittVerkleinern_Points As Single, AuchDrehen As Boolean, ByRef resIstGedreht As Boolean) As Boolean

        resIstGedreht = False
        Dim res = Hole_Passende_Font1(GR, Size, Text, FMT, Font_Std, Font_Ergebnis, Text_Start_Hoehe_Points, MindestGroesse_in_Points, SchrittVerkleinern_Points)

        If Not res Then
            ' Y-X geht nicht
            If AuchDrehen Then
                resIstGedreht = True
                ' trial 2 
                Dim S2 = Size.Trans

                res = Hole_Passende_Font1(GR, S2, Text, FMT, Font_Std, Font_Ergebnis, Text_Start_Hoehe_Points, MindestGroesse_in_Points, SchrittVerkleinern_Points)
            End If

        End If
        Return res
    End Function

    ''' <summary>
    ''' Width-only variant: the height is ignored and the last measured size is handed back in
    ''' resSizeNotwendig. A start size below 1 point falls back to 12, and the size shrinks by
    ''' SchrittVerkleinern_Points per step.
    ''' </summary>
    Friend Function Hole_Passende_Font_Fuer_Breite(GR As Graphics, Breite As Double, Text As String,
                        Font_Std As Font, ByRef Font_Ergebnis As Font, Text_Start_Hoehe_Points As Single, MindestGroesse_in_Points As Single, SchrittVerkleinern_Points As Single, ByRef resSizeNotwendig As SizeF) As Boolean
        Try
            If Text_Start_Hoehe_Points < 1 Then Text_Start_Hoehe_Points = 12

            With Font_Std
                Font_Ergebnis = New Font(.Name, Text_Start_Hoehe_Points, .Style, .Unit)
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Do
            resSizeNotwendig = GR.MeasureString(Text, Font_Ergebnis)
            Dim BreiteNotwendig = resSizeNotwendig.Width
            If BreiteNotwendig <= Breite Then
                Return True
            Else
                ' verkleinern
                Dim NewSize = Font_Ergebnis.Size - SchrittVerkleinern_Points
                ' Example: start 12, step 2, minimum 7 tries 12, 10 and 8, then 6 is below 7 and
                ' the search returns False.
                If NewSize < MindestGroesse_in_Points Then
                    ' Mindestgröße unterschreiten - STOP
                    Return False
                Else
                    With Font_Ergebnis
                        Font_Ergebnis = New Font(.Name, NewSize, .Style, .Unit)
                    End With
                End If
            End If

        Loop

    End Function

    Private Function Hole_Passende_Font1(GR As Graphics, Size As SizeF, Text As String, FMT As StringFormat,
                    Font_Std As Font, ByRef Font_Ergebnis As Font, Text_Start_Hoehe_Points As Single,
                    MindestGroesse_in_Points As Single, SchrittVerkleinern_Points As Single) As Boolean
        Try
            If Text_Start_Hoehe_Points < 1 Then Text_Start_Hoehe_Points = 12

            With Font_Std
                Font_Ergebnis = New Font(.Name, Text_Start_Hoehe_Points, .Style, .Unit)
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Do
            ' The layout width of 100000 means only explicit line breaks wrap the text, so an
            ' over-wide string is not hidden by wrapping. The measured size must then fit both
            ' width and height.
            Dim Size2 = GR.MeasureString(Text, Font_Ergebnis, 100000, FMT)
            If Size1_KlGl_Size2(Size2, Size) Then
                Return True
            Else
                ' verkleinern
                Dim NewSize = Font_Ergebnis.Size - SchrittVerkleinern_Points
                ' The stop rule matches the width-only search: a next size below the minimum ends
                ' it with False, and the last font tried stays in Font_Ergebnis.
                If NewSize < MindestGroesse_in_Points Then
                    ' Mindestgröße unterschreiten - STOP
                    Return False
                Else
                    With Font_Ergebnis
                        Font_Ergebnis = New Font(.Name, NewSize, .Style, .Unit)
                    End With
                End If
            End If

        Loop


    End Function

    ''' <summary>
    ''' The fit test is inclusive: a measured size equal to the box counts as fitting.
    ''' </summary>
    Private Function Size1_KlGl_Size2(S1 As SizeF, S2 As SizeF) As Boolean
        Return S1.Width <= S2.Width AndAlso S1.Height <= S2.Height
    End Function

    ''' <summary>
    ''' Maps a ContentAlignment onto the horizontal Alignment and vertical LineAlignment of a
    ''' StringFormat; a value outside the nine cases leaves the target unchanged.
    ''' </summary>
    Private Sub Set_Align(Alignment As ContentAlignment, Ziel As StringFormat)

        Select Case Alignment
            Case ContentAlignment.BottomLeft
                Ziel.Alignment = StringAlignment.Near
                Ziel.LineAlignment = StringAlignment.Far
            Case ContentAlignment.BottomCenter
                Ziel.Alignment = StringAlignment.Center
                Ziel.LineAlignment = StringAlignment.Far
            Case ContentAlignment.BottomRight
                Ziel.Alignment = StringAlignment.Far
                Ziel.LineAlignment = StringAlignment.Far

            Case ContentAlignment.MiddleLeft
                Ziel.Alignment = StringAlignment.Near
                Ziel.LineAlignment = StringAlignment.Center
            Case ContentAlignment.MiddleCenter
                Ziel.Alignment = StringAlignment.Center
                Ziel.LineAlignment = StringAlignment.Center
            Case ContentAlignment.MiddleRight
                Ziel.Alignment = StringAlignment.Far
                Ziel.LineAlignment = StringAlignment.Center


            Case ContentAlignment.TopLeft
                Ziel.Alignment = StringAlignment.Near
                Ziel.LineAlignment = StringAlignment.Near
            Case ContentAlignment.TopCenter
                Ziel.Alignment = StringAlignment.Center
                Ziel.LineAlignment = StringAlignment.Near
            Case ContentAlignment.TopRight
                Ziel.Alignment = StringAlignment.Far
                Ziel.LineAlignment = StringAlignment.Near
        End Select
    End Sub
#End Region
End Module


End Namespace
