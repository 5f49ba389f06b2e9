' Draws dimension annotations along one side of a box. DO_Draw gets a sorted list of positions
' from Hole_Values_Fuer_Side_PgValues and passes it to DO_Draw1, which turns each value into a
' paper position and adds lines, end markers and text to Draw.DrawObjects. Init must run first,
' because every method reads the Draw and Args fields it sets. In Distances mode, consecutive
' positions are joined by dimension lines with extension lines, end markers and fitted text, drawn
' in a detail row and an optional total row further out. In Positions mode, each position gets a
' short tick with its absolute value. Args.Side_Papier sets the orientation throughout: Left and
' Right give vertical dimension lines, Top and Bottom horizontal ones.
Option Strict On
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting
Imports IOptiObjects
Imports DorraLor.Extensions
Imports DorraLor.Units
Imports galdaTix.Base
Imports galdaTix.Draw
Imports galdaTix.Intern.Args
Imports galdaTix.Intern.Geo
Imports galdaTix.Intern.Tools
Imports RensaBex.OptiObjects


Namespace Intern
  Friend Class CDraw_Measurement

    ''' <summary>
    ''' This suffix is appended both when fitting the font in Draw_Text and when placing text
    ''' through Add_Text_MidPoint, so measured and drawn text use the same string.
    ''' </summary>
    Private ReadOnly TextAnhaengenFuerMeasure As String = "i"
    ' nur i, weil für die Ausrechnung der Texthöhe...

    Private Args As New CArgs_MeasurInhalte

    ''' <summary>
    ''' This is the drawer that supplies graphics, DPI, appearances, the current material and the
    ''' DrawObjects target. It stays Nothing until Init runs, so any drawing call made before Init
    ''' dereferences Nothing.
    ''' </summary>
    Private Draw As Drawer


#Region "Properties"

    ''' <summary>
    ''' Draw_Text pushes this value into GraphicsDpi before converting a millimetre length to
    ''' pixels.
    ''' </summary>
    Friend ReadOnly Property DPI As Double
      Get
        Return Draw.Args.DPI
      End Get
    End Property

    Friend ReadOnly Property GR As Graphics
      Get
        Return Draw.Args.Graphics
      End Get
    End Property


#End Region

    ''' <summary>
    ''' Both arguments are stored by reference. A later call replaces them for every following
    ''' DO_Draw.
    ''' </summary>
    Sub Init(Draw As Drawer,
             MeasurInhalte As CArgs_MeasurInhalte)
      ' wenn Draw_Package ist für alle gleich....
      Me.Draw = Draw
      Me.Args = MeasurInhalte
    End Sub

    ''' <summary>
    ''' The detail pass and the total pass share the same start offset. After the detail pass, the
    ''' end offset moves outward by Helplines_Differenz, so the total line sits in a second row
    ''' beyond the detail row.
    ''' </summary>
    Sub DO_Draw()
      If Args.Box.DX_AND_DY_GT0() = False Then
        Exit Sub
      End If

#Region "Txt für jede Seite einzeln Holen --- pro Seite 2 max?"

      Dim TotalLines As Boolean = False ' ist Bemassung für die Gesamt länge.

      Dim LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg As Single = Args.MeasureInfos.Helpline_Length1 + Args.MeasureInfos.Helpline1_Offset

      Dim LineAbstand_Beg_MM As Single = Args.Helpline1_Offset_MM

      ' This list holds the side's cut positions plus the end values 0 and the full length, sorted
      ' by Value.
      Dim Values As CuttingApproachLst = Hole_Values_Fuer_Side_PgValues(True, True)
      ' enhält die Seite auch schon gespiegelt.... man muss nur die Seite bei PgValues umswitchen...

      Select Case Me.Draw.Args.DrawInfos.MeasureTyp
        Case EN.MeasureTyp.Distances

          ' Side_PgValues is a flag value. The And test passes only when all of its bits are set
          ' in Show_Details: with Show_Details = Left Or Top, side Left passes and side Right does
          ' not.
          If (Args.MeasureInfos.Show_Details And Args.Side_PgValues) = Args.Side_PgValues Then
            DO_Draw1(True, LineAbstand_Beg_MM, LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg, Values)
            ' Two values can only be the two end values, so the detail line already equals the
            ' total. The total pass is skipped in that case.
            If Values.Count = 2 Then
              ' erster und letzter wenn nur 2 vorhanden sind nur 1 mal....
              Exit Sub
            End If
            LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg = LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg + Args.MeasureInfos.Helplines_Differenz     ' nur wenn Details gezeichnet sind...'
          End If
          If (Args.MeasureInfos.Show_Total And Args.Side_PgValues) = Args.Side_PgValues Then
            ' Without cut values the list contains exactly the end values 0 and Length, so the
            ' total pass draws one line spanning the whole side.
            Values = Hole_Values_Fuer_Side_PgValues(False, True)
            DO_Draw1(True, LineAbstand_Beg_MM, LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg, Values)
          End If

        ' Positions mode uses the same full list as the detail pass, with duplicate entries
        ' removed, and is gated by Show_Total.
        Case EN.MeasureTyp.Positions
          ' Gesamtlänge brauch / Detail nicht
          If (Args.MeasureInfos.Show_Total And Args.Side_PgValues) = Args.Side_PgValues Then
            Values.RemoveDuplicates
            DO_Draw1(True, LineAbstand_Beg_MM, LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg, Values)
          End If
      End Select

#End Region

    End Sub


    ''' <summary>
    ''' Works on a copy of the box, reshaped into the strip the extension lines occupy. It then
    ''' walks Values in order, so each entry is compared with the one before it.
    ''' </summary>
    Private Sub DO_Draw1(ByVal Detail As Boolean,
                         LineAbstand_Beg_MM As Single, LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg As Single,
                         Values As CuttingApproachLst)

      Dim BoxPrev As CMyRect = Nothing
      Dim CuttingApproach_Prev As CuttingApproach = Nothing
      Dim PointPrev As PointF = Nothing
      ' Cloned so the strip can be resized while Args.Box keeps the original edges, which the loop
      ' reads for each position.
      Dim Box As CMyRect = Args.Box.Clone

      Dim PointEndsAt_Papier As PointF  ' Endpunkte an Vertikal
      Dim dXY_Papier As Single = If(Args.IsLeftOrRight_Papier, Box.dX, Box.dY)

      Dim DiffP_Papier As System.Drawing.PointF
      Dim PDIff_Pos_Mode As SizeF = Hole_PDiff_PositionMode()

      ' Each side fixes the dimension line's constant coordinate. For Left with X2 100, start
      ' offset 2, end offset 10 and Ueberstand 1, the line sits at X 90 and the strip runs from X
      ' 89 to X 98, so extension lines pass the dimension line by Ueberstand.
      Select Case Args.Side_Papier
        Case ToolStripStatusLabelBorderSides.Left
          PointEndsAt_Papier = New PointF(Args.Box.X2 - LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg, 0) '   Vertikal...'
          Box.X1 = PointEndsAt_Papier.X - Args.Ueberstand_MM
          Box.X2 -= LineAbstand_Beg_MM
          DiffP_Papier.X = Box.X2

        Case ToolStripStatusLabelBorderSides.Top

          PointEndsAt_Papier = New PointF(0, Args.Box.Y2 - LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg)
          Box.Y1 = Args.Box.Y2 - LineAbstand_Beg_MM
          Box.Y2 = PointEndsAt_Papier.Y - Args.Ueberstand_MM
          DiffP_Papier.Y = Box.Y1

        Case ToolStripStatusLabelBorderSides.Right
          PointEndsAt_Papier = New PointF(Args.Box.X1 + LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg, 0)   ' Vertikal...'
          Box.X1 = Args.Box.X1 + LineAbstand_Beg_MM
          Box.X2 = PointEndsAt_Papier.X + Args.Ueberstand_MM
          DiffP_Papier.X = Box.X1
        Case ToolStripStatusLabelBorderSides.Bottom
          PointEndsAt_Papier = New PointF(0, Args.Box.Y1 + LineAbstand_End_MM_Ohne_Ueberstand_MitOffsetzuPg)
          Box.Y1 = Args.Box.Y1 + LineAbstand_Beg_MM
          Box.Y2 = PointEndsAt_Papier.Y + Args.Ueberstand_MM
          DiffP_Papier.Y = Box.Y1
        Case Else
          Exit Sub
      End Select

      ' Each value is converted to a paper offset as Value_Scaled times Scal. Left and Right count
      ' down from Box.Y2; Top and Bottom count right from Box.X1. For example, Value_Scaled 20
      ' with Scal 0.5 gives Y = Y2 - 10 on the Left side.
      For N As Integer = 0 To Values.Count - 1
        Dim LineBox As CMyRect = Box         '   mit Ueberstand besprochen am 12.7.
        Dim CuttingApproach As CuttingApproach = Values(N)
        Dim CurDiff As Single = CSng(CuttingApproach.Value_Scaled * Args.Scal)

        Select Case Args.Side_Papier
          Case ToolStripStatusLabelBorderSides.Left
            PointEndsAt_Papier.Y = Args.Box.Y2 - CurDiff
            LineBox.Y1 = PointEndsAt_Papier.Y
            LineBox.Y2 = PointEndsAt_Papier.Y
            DiffP_Papier.Y = LineBox.Y1
          Case ToolStripStatusLabelBorderSides.Top
            PointEndsAt_Papier.X = Args.Box.X1 + CurDiff
            LineBox.X1 = PointEndsAt_Papier.X
            LineBox.X2 = PointEndsAt_Papier.X
            DiffP_Papier.X = LineBox.X1
          Case ToolStripStatusLabelBorderSides.Right
            PointEndsAt_Papier.Y = Args.Box.Y2 - CurDiff
            LineBox.Y1 = PointEndsAt_Papier.Y
            LineBox.Y2 = PointEndsAt_Papier.Y
            DiffP_Papier.Y = LineBox.Y1
          Case ToolStripStatusLabelBorderSides.Bottom
            PointEndsAt_Papier.X = Args.Box.X1 + CurDiff
            LineBox.X1 = PointEndsAt_Papier.X
            LineBox.X2 = PointEndsAt_Papier.X
            DiffP_Papier.X = LineBox.X1
          Case Else
            Exit Sub
        End Select

        Select Case Me.Draw.Args.DrawInfos.MeasureTyp
          Case EN.MeasureTyp.Distances
            Dim IsMeasureAllowed As Boolean = False
            If N > 0 Then
              ' A pair is dimensioned only when its paper distance reaches
              ' MinValue_to_Measure_At_Paper and its Value_Scaled difference exceeds the material
              ' CutWidth. With Scal 0.5 and a minimum of 3, a difference of 4 gives 2 on paper and
              ' is skipped.
              Dim diff_cm As Double = mExtensions.Abs(CuttingApproach.Value_Scaled - CuttingApproach_Prev.Value_Scaled)
              Dim CurDiff_MM As Double = diff_cm * Args.Scal
              If CurDiff_MM >= Args.MeasureInfos.MinValue_to_Measure_At_Paper Then
                IsMeasureAllowed = True
                If diff_cm <= Draw.CurrentMaterial.CutWidth Then
                  IsMeasureAllowed = False
                End If
              End If
            End If

            If IsMeasureAllowed Then
              Dim P1 As PointF = Nothing
              Dim P2 As PointF = Nothing
              ' Extension lines are added for both the previous strip and the current one, from
              ' the points Get_Points_FuerLine returns.
              BoxPrev.Get_Points_FuerLine(P1, P2)
              Draw.DrawObjects.Add_Line(Flag.Bemassung, Args.Color, P1, P2, 1, DashStyle.Solid, Nothing)
              Box.Get_Points_FuerLine(P1, P2)
              Draw.DrawObjects.Add_Line(Flag.Bemassung, Args.Color, P1, P2, 1, DashStyle.Solid, Nothing)

              ' The label shows the difference of the unscaled Value, while all geometry uses
              ' Value_Scaled.
              Dim diff As Double = CuttingApproach.Value - CuttingApproach_Prev.Value

              Dim S As String = HoleFormatedValueZahl(diff, "", Draw.Args.Appearances.UnitFormats.FormatUnitLength)
              ' The dimension line runs from the current end point back to the previous one.
              ' Draw_Line_mit_Endpunkten_und_Text works out which end is which from their
              ' coordinates.
              Draw_Line_mit_Endpunkten_und_Text(PointEndsAt_Papier, PointPrev, CuttingApproach_Prev.Value_Scaled, CuttingApproach.Value_Scaled, S)
            End If
          Case EN.MeasureTyp.Positions
            ' The first position is always labelled. Each later one is dropped when its
            ' Value_Scaled is within 10 of its predecessor's.
            Dim IsMeasureAllowed As Boolean = True
            If N > 0 Then
              Dim diff_cm As Double = mExtensions.Abs(CuttingApproach.Value_Scaled - CuttingApproach_Prev.Value_Scaled)
              If diff_cm < 10 Then ' heute vereinbart am vormittag....23.10.13'
                IsMeasureAllowed = False
              End If
            End If
            If IsMeasureAllowed Then

              ' wenn nach D nicht ausprobieren.. alles angepasst...

              Dim Pend As PointF = PointF.Add(DiffP_Papier, PDIff_Pos_Mode)
              Draw.DrawObjects.Add_Line(Flag.Bemassung, Args.Color, DiffP_Papier, Pend, 1, DashStyle.Solid, Nothing)

              Dim LeftOrRight As Boolean = Args.IsLeftOrRight_Papier
              Dim Font = Args.MeasureInfos.Font.Get_Font(0)
              Dim sT = HoleFormatedValueZahl(CuttingApproach.Value, "", Draw.Args.Appearances.UnitFormats.FormatUnitLength)

              Dim TextSizeResult = FontUnitConverter.MeasureString(Draw.Args.Graphics, sT, Font)

              ' The text centre is pushed a further half text height plus 1 outward, so the label
              ' clears the end of the tick.
              Add_DiffToP(Pend, TextSizeResult.SizeMM.Height / 2 + 1) ' nur weil Ls aber in Text in Breite und nicht Höhe gemässen wird....'

              Draw.DrawObjects.Add_Text_MidPoint(Flag.Bemassung, Font, sT, Args.Color,
                                                   Pend, LeftOrRight, 1, Draw.Args.Appearances.BackColor, TextAnhaengenFuerMeasure)
            End If
        End Select

        ' The previous state is updated on every pass, even when nothing was drawn. Skipped spans
        ' are therefore not merged: the next comparison is always with the immediate predecessor.
        BoxPrev = Box.Clone
        PointPrev = PointEndsAt_Papier
        CuttingApproach_Prev = CuttingApproach

        LineBox = Nothing
      Next N

    End Sub

    ''' <summary>
    ''' Returns the outward offset for position ticks. Left and Top give negative components, Right
    ''' and Bottom positive ones. For example, a line length of 5 on Left gives (-5, 0). Any other
    ''' side gives (0, 0).
    ''' </summary>
    Private Function Hole_PDiff_PositionMode() As SizeF
      Dim diffRoot As Single = Args.MeasureInfos.MeasurePosition_LineLength
      Dim Res As New SizeF(0, 0)

      Select Case Args.Side_Papier
        Case ToolStripStatusLabelBorderSides.Left
          Res.Width = -diffRoot
        Case ToolStripStatusLabelBorderSides.Top
          Res.Height = -diffRoot
        Case ToolStripStatusLabelBorderSides.Right
          Res.Width = diffRoot
        Case ToolStripStatusLabelBorderSides.Bottom
          Res.Height = diffRoot
        Case ToolStripStatusLabelBorderSides.Left Or ToolStripStatusLabelBorderSides.Top
          ' nix gedreht...
      End Select

      Return Res

    End Function


    ''' <summary>
    ''' Moves P outward by Diff, along the same axis and sign as Hole_PDiff_PositionMode, and writes
    ''' the result back to the caller's point.
    ''' </summary>
    Private Sub Add_DiffToP(ByRef P As PointF, Diff As Single)
      Select Case Args.Side_Papier
        Case ToolStripStatusLabelBorderSides.Left
          P.X -= Diff
        Case ToolStripStatusLabelBorderSides.Top
          P.Y -= Diff
        Case ToolStripStatusLabelBorderSides.Right
          P.X += Diff
        Case ToolStripStatusLabelBorderSides.Bottom
          P.Y += Diff
        Case ToolStripStatusLabelBorderSides.Left Or ToolStripStatusLabelBorderSides.Top
          ' nix gedreht...
      End Select
    End Sub

    ''' <summary>
    ''' End markers are assigned from the geometry: P1 gets the side Hole_Side_Fuer_P1 computes, and
    ''' P2 gets the opposite side, so both markers face the line.
    ''' </summary>
    Private Sub Draw_Line_mit_Endpunkten_und_Text(P1 As PointF, P2 As PointF, Value1 As Double, Value2 As Double,
                                                  sT As String)

      Draw.DrawObjects.Add_Line(Flag.Bemassung, Args.Color, P1, P2, 1, DashStyle.Solid, Nothing)


      Dim P1Side = Hole_Side_Fuer_P1(P1, P2)
      Draw_EndPunktTyp(P1, P1Side)
      Draw_EndPunktTyp(P2, Hole_GegenSide_Fuer_Side(P1Side))

      Dim diff As Double = Value2 - Value1
      Draw_Text(P1, P2, mExtensions.Abs(diff), sT)

    End Sub


    ''' <param name="P1">kleinerer Punkt</param>
    Private Sub Draw_Text(P1 As PointF, P2 As PointF, Value As Double, sT As String)

      Dim LeftOrRight As Boolean = Args.IsLeftOrRight_Papier

      ' LeftOrRight is true for vertical dimension lines, so their length is along Y.
      Dim BreiteHoehe_cm_cur As Double = If(LeftOrRight, P2.Y - P1.Y, P2.X - P1.X)
      ' The dimension line's length along its axis gives the width limit for fitting the text.
      BreiteHoehe_cm_cur = mExtensions.Abs(BreiteHoehe_cm_cur)

      ' GraphicsDpi is set first, so MMToPixel converts using the drawer's DPI.
      DorraLor.Units.GraphicsDpi.SetGraphicsDpi(DPI.ToInt())
      Dim MaxWidth As Single = DorraLor.Units.GraphicsUnitConverter.MMToPixel(BreiteHoehe_cm_cur.ToSingle())

      Dim TextP As PointF = New PointF((P1.X + P2.X) / 2, (P1.Y + P2.Y) / 2)
      Dim rect As RectangleF = Nothing

      Dim Extra_Weiss_MM As Single = 0.3


      Dim [of] As OptiFont = Args.MeasureInfos.Font
      Dim foFont = [of].Get_Font(0)

      ' The font is stepped from the start height toward the minimum height by Font_Step until the
      ' text plus suffix fits the line length. When nothing fits, IsOK is false and no text is
      ' drawn.
      Dim ResSize As cFontSizeResult = FontUnitConverter.Hole_Passende_Font_Fuer_Breite1(Draw.Args.Graphics,
                                                      CInt(MaxWidth), sT & TextAnhaengenFuerMeasure, foFont, [of].Text_Start_Hoehe_Points,
                                                      [of].Text_Mindest_Hoehe_Points, Draw.Args.Appearances.Font_Step)

      Dim TextSize As SizeF = ResSize.SizeMM

      Dim HintergrundFarbe As Color = Draw.Args.Appearances.BackColor
      ' A transparent background is replaced with white, so the in-line box masks the dimension
      ' line beneath the text.
      If HintergrundFarbe = System.Drawing.Color.Transparent Then HintergrundFarbe = System.Drawing.Color.White

      If ResSize.IsOK Then

#Region "Text Draw"

        ' For vertical lines the text runs along Y, so the InLine box swaps width and height.
        ' AboveLine and BelowLine shift X by half the text height, with the sign flipped on Left
        ' to mirror Right. RightAndBottom always shifts toward larger X.
        If LeftOrRight Then
          Select Case Args.MeasureInfos.MeasureTextPosition
            Case EN.MeasureTextPosition.InLine
              Dim diff As Single = TextSize.Width / 2 + Extra_Weiss_MM
              Dim Hoehe As Single = ResSize.SizeMM.Height / 2
              ' The box is padded by Extra_Weiss_MM at both ends along the line. For text 10 wide,
              ' it is 10.6 long.
              rect = New RectangleF(TextP.X - Hoehe, TextP.Y - diff, Hoehe * 2, diff * 2)

            Case EN.MeasureTextPosition.AboveLine
              TextP.X = TextP.X + CSng(TextSize.Height * 0.5 * (If(Args.Side_Papier = ToolStripStatusLabelBorderSides.Left, -1, 1)))

            Case EN.MeasureTextPosition.BelowLine
              TextP.X = TextP.X - CSng(TextSize.Height * 0.5 * (If(Args.Side_Papier = ToolStripStatusLabelBorderSides.Left, -1, 1)))

            Case EN.MeasureTextPosition.RightAndBottom
              TextP.X = TextP.X + CSng(TextSize.Height * 0.5)
          End Select
        Else
          Select Case Args.MeasureInfos.MeasureTextPosition
            Case EN.MeasureTextPosition.InLine
              Dim diff As Single = TextSize.Width / 2 + Extra_Weiss_MM
              Dim Hoehe As Single = ResSize.SizeMM.Height / 2
              rect = New RectangleF(TextP.X - diff, TextP.Y - Hoehe, diff * 2, Hoehe * 2)

            Case EN.MeasureTextPosition.AboveLine
              TextP.Y = TextP.Y + CSng(TextSize.Height * 0.5 * (If(Args.Side_Papier = ToolStripStatusLabelBorderSides.Top, -1, 1)))

            Case EN.MeasureTextPosition.BelowLine
              TextP.Y = TextP.Y - CSng(TextSize.Height * 0.5 * (If(Args.Side_Papier = ToolStripStatusLabelBorderSides.Top, -1, 1)))

            Case EN.MeasureTextPosition.RightAndBottom
              TextP.Y = TextP.Y + CSng(TextSize.Height * 0.5)
          End Select
        End If

        ' Only InLine assigns rect, so the box is drawn only in that mode.
        If rect <> Nothing Then
          Draw.DrawObjects.Add_Rect(Flag.Bemassung, rect, System.Drawing.Color.Red, HintergrundFarbe, Draw.Args.Appearances.BackColor, 0, BorderSide.All)
        End If

        Dim TextBackColor As Color = Draw.Args.Appearances.BackColor
        If TextBackColor = System.Drawing.Color.Transparent Then TextBackColor = System.Drawing.Color.White

        TextBackColor = System.Drawing.Color.White '  tempweise
        Dim OT As galdaTix.Draw.OptiText

        OT = Draw.DrawObjects.Add_Text_MidPoint(Flag.Bemassung, ResSize.Font, sT, Args.Color,
                                                            TextP, LeftOrRight, 0, TextBackColor, TextAnhaengenFuerMeasure)

#End Region

      End If

    End Sub
    ''' <summary>
    ''' None adds no marker. Any value not listed is also ignored.
    ''' </summary>
    Private Sub Draw_EndPunktTyp(P As PointF, LineEndet_nach As SideEnum)
      Select Case Args.MeasureInfos.MeasurelineEndTyp
        Case EN.MeasurelineEndTyp.None
        Case EN.MeasurelineEndTyp.Arrow
          Draw_EndPunkt_Arrow(P, LineEndet_nach)
        Case EN.MeasurelineEndTyp.CrossLines
          Draw_EndPunkt_CrossLine(P, LineEndet_nach)
      End Select
    End Sub

    ''' <summary>
    ''' Draws a slash of HelpCrossLine_End_Length centred on P. When the converted angle is 0, Size
    ''' is (W, 0) and the slash is perpendicular to the line for both horizontal and vertical lines,
    ''' because the two cases swap which component goes to X.
    ''' </summary>
    Private Sub Draw_EndPunkt_CrossLine(P As PointF, LineEndet_nach As SideEnum)
      Dim Wy As Double = Args.MeasureInfos.HelpCrossLine_End_Length
      Dim Angle As Double = Args.MeasureInfos.HelpCrossLine_End_Angle

      Dim W As Double = Wy / 2
      Dim ArcW As Double = mExtensions.Grad_to_Bog(Angle)
      Dim Size As New SizeF(CSng(W * Math.Cos(ArcW)), CSng(W * Math.Sin(ArcW)))

      Dim P1 As PointF = P
      Dim P2 As PointF = P

      Select Case LineEndet_nach
        Case SideEnum.Left, SideEnum.Right
          P1.X += Size.Height
          P1.Y -= Size.Width

          P2.X -= Size.Height
          P2.Y += Size.Width
        Case SideEnum.Top, SideEnum.Bottom

          P1.X += Size.Width
          P1.Y += Size.Height

          P2.X -= Size.Width
          P2.Y -= Size.Height

        Case Else
          Exit Sub
      End Select

      Draw.DrawObjects.Add_Line(Flag.Bemassung, Args.Color, P1, P2, 1, DashStyle.Solid, Nothing)

    End Sub

    Private Sub Draw_EndPunkt_Arrow(P As PointF, LineEndet_nach As SideEnum)
      Dim Size As SizeF = Args.MeasureInfos.ArrorSize
      ' When both dimensions are 0, the size falls back to 2 by 2. A single zero dimension is kept
      ' as is.
      If Size.Width = 0 Then If Size.Height = 0 Then Size = New System.Drawing.Size(2, 2)
      ' The arrow tip is P. Its base lies Size.Width back along the line, toward the other end,
      ' and spreads half of Size.Height to each side.
      Dim W2 As Single = Size.Height / 2

      Dim A As PointF
      Dim B As PointF
      Select Case LineEndet_nach
        Case SideEnum.Left  ' Ist Right
          A = New PointF(P.X + Size.Width, P.Y + W2)
          B = New PointF(P.X + Size.Width, P.Y - W2)

        Case SideEnum.Right ' ist left
          A = New PointF(P.X - Size.Width, P.Y + W2)
          B = New PointF(P.X - Size.Width, P.Y - W2)

        Case SideEnum.Top
          A = New PointF(P.X + W2, P.Y - Size.Width)
          B = New PointF(P.X - W2, P.Y - Size.Width)
        Case SideEnum.Bottom
          A = New PointF(P.X + W2, P.Y + Size.Width)
          B = New PointF(P.X - W2, P.Y + Size.Width)
        Case Else
          Exit Sub
      End Select

      Draw.DrawObjects.Add_Pfeil(Flag.Bemassung, P, A, B, Args.Color)
    End Sub

    ''' <summary>
    ''' Equal X means a vertical line. Otherwise X decides, even when Y also differs. Equal points
    ''' return Top. The returned side puts the arrow base toward P2, so the tip sits on P1.
    ''' </summary>
    Private Function Hole_Side_Fuer_P1(P1 As PointF, P2 As PointF) As SideEnum
      If P1.X = P2.X Then
        If P1.Y < P2.Y Then
          Return SideEnum.Bottom
        Else
          Return SideEnum.Top
        End If

      Else
        If P1.X < P2.X Then
          Return SideEnum.Left
        Else
          Return SideEnum.Right
        End If

      End If

    End Function

    ''' <summary>
    ''' Only the four single sides are mapped. Any other value throws.
    ''' </summary>
    Private Function Hole_GegenSide_Fuer_Side(Side As SideEnum) As SideEnum
      Select Case Side
        Case SideEnum.Left
          Return SideEnum.Right
        Case SideEnum.Top
          Return SideEnum.Bottom
        Case SideEnum.Right
          Return SideEnum.Left
        Case SideEnum.Bottom
          Return SideEnum.Top
        Case Else
          Throw New Exception("Invalid Side")
      End Select

    End Function


    ''' <summary>
    ''' Chooses which package side to read, and whether to mirror the values, from the paper side,
    ''' IstGedreht and Show_Mirrored. Inversion maps v to Length - v: with Length 200, a cut at 50
    ''' becomes 150. For a side value outside the four single sides, the function exits and returns
    ''' Nothing.
    ''' </summary>
    Private Function Hole_Values_Fuer_Side_PgValues(AuchCutWerte As Boolean, AuchEndValues As Boolean) As CuttingApproachLst
      Dim Res As New CuttingApproachLst

      Dim Invert As Boolean = False ' rechts_nach_Hier
      Dim Side_PgValues As ToolStripStatusLabelBorderSides = Args.Side_PgValues

      Select Case Args.Side_Papier
        Case ToolStripStatusLabelBorderSides.Left

          If Args.IstGedreht Then
            If Draw.Args.DrawInfos.Show_Mirrored Then
              ' keine
            Else
              Invert = True
            End If
          Else

            If Draw.Args.DrawInfos.Show_Mirrored Then
              Side_PgValues = mExtensions.Invers(Side_PgValues)
            End If

          End If

        Case ToolStripStatusLabelBorderSides.Top


          If Args.IstGedreht Then ' top
            If Draw.Args.DrawInfos.Show_Mirrored Then
              ' keine
              Side_PgValues = mExtensions.Invers(Side_PgValues)
            Else
              Invert = False
            End If
          Else
            If Draw.Args.DrawInfos.Show_Mirrored Then
              Invert = True
            Else
              ' keine
            End If

          End If


        Case ToolStripStatusLabelBorderSides.Right

          If Args.IstGedreht Then
            If Draw.Args.DrawInfos.Show_Mirrored Then
              ' keine
            Else
              Invert = True
            End If
          Else
            If Draw.Args.DrawInfos.Show_Mirrored Then
              Side_PgValues = mExtensions.Invers(Side_PgValues)
            Else
            End If
          End If
        Case ToolStripStatusLabelBorderSides.Bottom
          If Args.IstGedreht Then
            If Draw.Args.DrawInfos.Show_Mirrored Then
              Side_PgValues = mExtensions.Invers(Side_PgValues)
            Else
              ' keine
            End If
          Else
            If Draw.Args.DrawInfos.Show_Mirrored Then
              Invert = True
            Else
            End If
          End If

          '-------------------------' nix gedreht
        Case ToolStripStatusLabelBorderSides.Top Or ToolStripStatusLabelBorderSides.Left
        Case Else
          Exit Function
      End Select
      ' Side_PgValues, possibly swapped by Invers above, is converted by its numeric value into
      ' SideEnum to look up the approaches.
      Dim Side = CType(Side_PgValues, SideEnum)
      Dim Approaches As CuttingApproachLst
      ' bei up and down xxx
      Approaches = Args.Package.CuttingApproaches?.Item_By_Side(Side)
      ' With no approaches on the package or on that side, the list is empty, and only the end
      ' values are added below.
      If Approaches Is Nothing Then Approaches = New CuttingApproachLst   ' nach right

      Dim Length As Single
      Dim LengthS As Single

      If AuchCutWerte Then
        For Each oValue As CuttingApproach In Approaches
          ' Invert below rewrites the items in Res, which are the Clone results, not the items
          ' held in Approaches.
          Dim n As CuttingApproach = oValue.Clone
          Res.Add(n)
        Next
      End If

      ' Left and Right measure along the height; every other side measures along the width.
      Select Case Side
        Case SideEnum.Right, SideEnum.Left
          Length = CSng(Args.SB.CalculationHeight)
          LengthS = CSng(Args.SB.CalcHeight_Scaled)
        Case Else
          Length = CSng(Args.SB.CalculationWidth)
          LengthS = CSng(Args.SB.CalcWidth_Scaled)
      End Select

      If Invert Then
        For Each oValue As CuttingApproach In Res
          oValue.Value = Length - oValue.Value
          oValue.Value_Scaled = LengthS - oValue.Value_Scaled
        Next
      End If

      ' End values are added only when missing. The check runs after inversion, so an inverted cut
      ' at Length - 0 suppresses the added end value. 0 gets CutSideEnum.Close, and Length gets
      ' CutSideEnum.Open with LengthS.
      If AuchEndValues Then
        If Res.HasItemWithValue(0) = False Then
          Res.Add_Value(0, CutSideEnum.Close, 0)
        End If
        If Res.HasItemWithValue(Length) = False Then
          Res.Add_Value(Length, CutSideEnum.Open, LengthS) ' new 3.4.2015 to_sort
        End If
      End If

      ' Sorted ascending by unscaled Value. DO_Draw1 depends on this order to pair consecutive
      ' entries into spans.
      Res.SortItems(Function(x, y) x.Value.CompareTo(y.Value))

      Hole_Values_Fuer_Side_PgValues = Res

    End Function

  End Class
End Namespace
