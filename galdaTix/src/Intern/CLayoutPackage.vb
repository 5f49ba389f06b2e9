' Lays out, in millimetres, the rectangles for drawing one package: an optional part-list text box
' at the right border, a header strip at the top, a central box for the package scaled to fit, and
' four margin strips for measurement annotations around it. Init is the entry point. It places the
' part list first, then derives the object bounds from the remaining border area and shrinks them
' by offsets, the header and the measurement margins. Results come back through the ByRef
' parameters and the public Box fields.
Imports DorraLor.Units
Imports RensaBex

Namespace Intern
Class CLayoutPackage

    ''' <summary>
    ''' Box_PM_UE is the header strip at the top of the object bounds. Box_PM_Li, Box_PM_OB,
    ''' Box_PM_RE and Box_PM_Un are the left, top, right and bottom margin strips that adjoin
    ''' Box_PM_PM, the scaled package box.
    ''' </summary>
    Public Box_PM_UE As New Geo.CMyRect
    Public Box_PM_Li As New Geo.CMyRect
    Public Box_PM_OB As New Geo.CMyRect
    Public Box_PM_RE As New Geo.CMyRect
    Public Box_PM_Un As New Geo.CMyRect
    Public Box_PM_PM As New Geo.CMyRect

    ''' <summary>
    ''' Only replaced when the part list is shown; Init still overwrites its Y1 on every run that
    ''' reaches its end.
    ''' </summary>
    Public Box_PartList_MM As New Geo.CMyRect
    Public Text_PartList As String = ""

    ''' <summary>
    ''' If the scaled package size is under 1 on a checked axis, Init leaves early: resScal is
    ''' already set, but the Box fields keep whatever they held before.
    ''' </summary>
    Public Sub Init(ByVal Draw As Drawer, ByVal Pg As OptiObjects.Package, ByVal SB_Size As SizeF, ByVal HOE_UE_Box_MM As Single, ByRef resScal As Single, ByRef resDrawBounds_Border_MM As Geo.CMyRect, ByRef resDrawBounds_Objects_MM As Geo.CMyRect)


        ' Rand berücksichtigen

        '------------------------------------
        ' Außerdem wird hier der Textrahmen angelegt!
        ' Parameter: Draw, Pg, DrawBounds_Border_MM

        Dim blnDim1 As Boolean = (Draw.CurrentMaterial.Dimension = IOptiObjects.DimensionEnum.Dim1)

        With Draw.Args
            resDrawBounds_Border_MM = New Geo.CMyRect(.Bounds_MM)
            ' In detail view the border is widened by the page-to-border offset plus 1 on every
            ' side.
            If Draw.IsDetail Then resDrawBounds_Border_MM.Inflate(.DrawInfos.Offset.Offset_Page_to_Border_All_Sides + 1)

            ' The part list is placed against the right edge of the border before the object
            ' bounds are cloned from it.
            Setze_BOX_TeileListe(Draw, Pg, resDrawBounds_Border_MM)

            ' A clone, so that the shrinking below does not change the border rectangle returned
            ' to the caller.
            resDrawBounds_Objects_MM = resDrawBounds_Border_MM.Clone

            With resDrawBounds_Objects_MM
                .X1 += Draw.Args.DrawInfos.Offset.Left
                .Y1 += Draw.Args.DrawInfos.Offset.Top
                .X2 -= Draw.Args.DrawInfos.Offset.Right
                .Y2 -= Draw.Args.DrawInfos.Offset.Bottom
            End With

            With Draw.Appearance
                Dim MI As Base.MeasureInfos = Draw.MeasureInfos
                Dim MA_LI_MM As Single = 0
                Dim MA_RE_MM As Single = 0
                Dim MA_OB_MM As Single = 0
                Dim MA_UN_MM As Single = 0

                ' Measurement margins are computed only in detail view with measurement shown;
                ' left and top margins only for two-dimensional drawings.
                If Draw.IsDetail Then
                    If Draw.Args.DrawInfos.Show_Measurement Then
                        Dim Typ As EN.MeasureTyp = Draw.Args.DrawInfos.MeasureTyp

                        If Draw.Args.DrawInfos.Show_Measurement_Ver Then
                            If Draw.IsDim2 Then MA_LI_MM = MI.Get_Laenge_Total(ToolStripStatusLabelBorderSides.Left, Typ)
                            MA_RE_MM = MI.Get_Laenge_Total(ToolStripStatusLabelBorderSides.Right, Typ)
                        End If
                        If Draw.Args.DrawInfos.Show_Measurement_Hor Then
                            If Draw.IsDim2 Then MA_OB_MM = MI.Get_Laenge_Total(ToolStripStatusLabelBorderSides.Top, Typ)
                            MA_UN_MM = MI.Get_Laenge_Total(ToolStripStatusLabelBorderSides.Bottom, Typ)
                        End If

                        ' AboveLine adds the larger of half the text height of "hg" and the arrow
                        ' width to all four sides. For example, a 4 mm text height and a 1.5 mm
                        ' arrow give d = 2.
                        Select Case MI.MeasureTextPosition
                            Case EN.MeasureTextPosition.AboveLine
                                With FontUnitConverter.MeasureString(Draw.Args.Graphics, "hg", MI.Font.Get_Font(0)).SizeMM
                                    Dim d As Single = .Height / 2
                                    With MI.ArrorSize
                                        If .Width > d Then d = .Width
                                    End With
                                    MA_LI_MM += d
                                    MA_RE_MM += d
                                    MA_OB_MM += d
                                    MA_UN_MM += d

                                End With
                            ' Text at right and bottom widens only those two margins, by half the
                            ' text height.
                            Case EN.MeasureTextPosition.RightAndBottom
                                With FontUnitConverter.MeasureString(Draw.Args.Graphics, "hg", MI.Font.Get_Font(0)).SizeMM
                                    Dim d As Single = .Height / 2
                                    MA_RE_MM += d
                                    MA_UN_MM += d
                                End With
                        End Select
                    End If
                End If

                ' For one-dimensional material, the margins across the bar are dropped: left and
                ' right when rotated, otherwise top and bottom.
                If blnDim1 Then
                    If Draw.IsGedreht Then
                        MA_LI_MM = 0
                        MA_RE_MM = 0
                    Else
                        MA_OB_MM = 0
                        MA_UN_MM = 0
                    End If
                End If

                Dim d_x1 As Single = resDrawBounds_Objects_MM.X1
                Dim d_y1 As Single = resDrawBounds_Objects_MM.Y1

                ' The header strip spans the full object width. A gap below it is added only when
                ' the header has a height.
                Box_PM_UE.Init(d_x1, d_y1, resDrawBounds_Objects_MM.X2, d_y1 + HOE_UE_Box_MM)

                d_y1 = Box_PM_UE.Y2
                If HOE_UE_Box_MM > 0 Then d_y1 += .Package.Abstand_Text_Package

                ' Bounds Drehen:
                With resDrawBounds_Objects_MM
                    .X1 += MA_LI_MM
                    ' Y1 moves down by the top margin plus the space used by the header. For
                    ' example, with Y1 = 10, a header height of 5 and a gap of 2, d_y1 is 17 and
                    ' Y1 becomes 17 + MA_OB_MM.
                    .Y1 += MA_OB_MM + (d_y1 - resDrawBounds_Objects_MM.Y1)
                    .X2 -= MA_RE_MM
                    .Y2 -= MA_UN_MM

                    Dim Width_Maximal_For_Package As Single

                    ' For one-dimensional material the scale comes from the long axis only. The
                    ' short side of SB_Size is replaced by the capped package width divided by
                    ' that scale, so it is measured in world units.
                    If blnDim1 Then
                        If Draw.IsUebersicht Then
                            Width_Maximal_For_Package = Draw.Args.Appearances.Overview_Dim1.Width_Maximal_For_Package
                        Else
                            Width_Maximal_For_Package = Draw.Args.Appearances.Detail_Dim1.Width_Maximal_For_Package
                        End If

                        If Draw.IsGedreht Then
                            resScal = .dX / SB_Size.Width
                            If Width_Maximal_For_Package > .dY Then Width_Maximal_For_Package = mExtensions.Abs(.dY)
                            SB_Size.Height = Width_Maximal_For_Package / resScal
                            Draw.SB_Width_Dim1_World = SB_Size.Height
                        Else
                            ' Example: dY = 200 and SB_Size.Height = 4000 give resScal = 0.05. A
                            ' 30 mm maximum width then gives SB_Size.Width = 600.
                            resScal = .dY / SB_Size.Height
                            If Width_Maximal_For_Package > .dX Then Width_Maximal_For_Package = .dX
                            SB_Size.Width = Width_Maximal_For_Package / resScal
                            Draw.SB_Width_Dim1_World = SB_Size.Width
                        End If

                    Else
                        ' Two-dimensional drawings use the smaller of the two scales so that both
                        ' sides fit. For example, bounds of 200x100 and a size of 2000x500 give
                        ' 0.1 and 0.2, so resScal is 0.1.
                        Dim Sx As Single = .dX / SB_Size.Width
                        Dim Sy As Single = .dY / SB_Size.Height
                        resScal = If(Sx < Sy, Sx, Sy)
                    End If

                    If blnDim1 Then
                        If Draw.IsGedreht Then
                            If SB_Size.Width < 1 Then Exit Sub
                        Else
                            If SB_Size.Height < 1 Then Exit Sub
                        End If
                    Else
                        If SB_Size.Width < 1 Then Exit Sub
                        If SB_Size.Height < 1 Then Exit Sub
                    End If

                    ' Half sizes in millimetres, used to centre the package box in the remaining
                    ' bounds.
                    Dim dy2 As Single = SB_Size.Height * resScal / 2
                    Dim dx2 As Single = SB_Size.Width * resScal / 2
                    With .Pcenter
                        Box_PM_PM.Init(.X - dx2, .Y - dy2, .X + dx2, .Y + dy2)
                    End With
                End With

                ' Bounds der anderen Markierungen:
                ' Ausgehend von Box_PM_PM

                Box_PM_Li.Init(Box_PM_PM.X1 - MA_LI_MM, Box_PM_PM.Y1, Box_PM_PM.X1, Box_PM_PM.Y2)
                ' Each margin strip adjoins its side of Box_PM_PM and is as thick as that margin;
                ' a zero margin gives a zero-thickness strip.
                Box_PM_OB.Init(Box_PM_PM.X1, Box_PM_PM.Y1 - MA_OB_MM, Box_PM_PM.X2, Box_PM_PM.Y1)
                Box_PM_RE.Init(Box_PM_PM.X2, Box_PM_PM.Y1, Box_PM_PM.X2 + MA_RE_MM, Box_PM_PM.Y2)
                Box_PM_Un.Init(Box_PM_PM.X1, Box_PM_PM.Y2, Box_PM_PM.X2, Box_PM_PM.Y2 + MA_UN_MM)

                ' Aligns the top of the part-list box with the top of the package box.
                Box_PartList_MM.Y1 = Box_PM_PM.Y1
            End With
        End With

    End Sub

    ''' <summary>
    ''' Builds the part-list text as the header followed by one replaced line per cut in the
    ''' package. It then measures the text, puts a box of that width at the right edge of the
    ''' border, and narrows the border by that width.
    ''' </summary>
    Private Sub Setze_BOX_TeileListe(ByVal Draw As Drawer, ByVal Pg As OptiObjects.Package, ByVal DrawBounds_Border_MM As Geo.CMyRect)

        If Draw.IsShownPartList Then

            Dim oText As New Base.OptiText

            oText.Text_Masked = Draw.Appearance_PartsList.Text_Masked

            Dim aRep As New Args.CArgs_ReplaceText
            aRep.Draw = Draw

            Dim s As String = Draw.Appearance_PartsList.Text_Header

            Dim i As Integer
            ' The same OptiText template is reassigned to aRep on each pass. The matching source
            ' cut is looked up by the result cut's SourceCutId.
            For i = 0 To Pg.Cuts.Count - 1
                aRep.Text = oText

                Dim rs As OptiObjects.ResultCut = Pg.Cuts(i)

                Dim sc As OptiObjects.SourceCut = Draw.Project.Source.Cuts.ItemById(rs.SourceCutId)

                Draw.Args.Ersetzlisten.DO_Replace_Text(aRep, rs, sc)

                ' A newline is added only when text already exists, so an empty header does not
                ' produce a leading blank line.
                If s <> "" Then s &= vbNewLine
                s &= aRep.Text_Replaced_Std
            Next

            With FontUnitConverter.MeasureString(Draw.Args.Graphics, s, Draw.Appearance_PartsList.Font.Font)
                With .SizeMM
                    ' The box takes the full border height. The border loses its width plus a 1 mm
                    ' gap, and 3 mm more when cut lines are shown.
                    Box_PartList_MM = New Geo.CMyRect(DrawBounds_Border_MM.X2 - .Width, DrawBounds_Border_MM.Y1, DrawBounds_Border_MM.X2, DrawBounds_Border_MM.Y2)
                    Text_PartList = s
                    DrawBounds_Border_MM.X2 -= (Box_PartList_MM.dX + 1)
                    If Draw.Args.DrawInfos.Show_Schnittlinien Then DrawBounds_Border_MM.X2 -= 3
                End With
            End With

        End If
    End Sub


End Class
End Namespace
