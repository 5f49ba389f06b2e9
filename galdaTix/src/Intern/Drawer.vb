' Builds a list of drawing objects (rectangles, texts, lines) for a cutting-plan project, either
' for one package in detail layout or for every result package in an overview grid. DO_Draw stores
' the arguments, scales source and result geometry by the X/Y factors, chooses the appearance for
' layout, view and dimension, and then draws. Draw_Detail_Package takes dimension and appearance
' from each package's material, lays the package out, sets up ArgsTrans, and adds blanc, cuts,
' protectors, trims, rests, holes, measurements, cutting lines and parts list in that order. Args,
' Project, Appearance and ArgsTrans are shared state, so DO_Draw must run first.
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports IOptiObjects
Imports galdaTix.Base
Imports galdaTix.EN
Imports galdaTix.Extensions
Imports galdaTix.Intern.Args
Imports galdaTix.Intern.Geo
Imports galdaTix.Intern.Tools
Imports RensaBex
Imports RensaBex.Base
Imports RensaBex.Dialogs.Helpers
Imports RensaBex.Extensions.ObjectBase
Imports RensaBex.Extensions.ResultPosition
Imports RensaBex.Extensions.SourceCut
Imports RensaBex.Extensions.SourceItem
Imports RensaBex.Extensions.SourceObjects
Imports RensaBex.Helpers
Imports RensaBex.OptiObjects
Imports DorraLor.Extensions
Imports DorraLor.Tools
Imports DorraLor.Units

Namespace Intern
    Class Drawer

        ''' <summary>
        ''' Collects every object added during one DO_Draw or DO_DrawException call and is what
        ''' those functions return; each call replaces it with a new collection.
        ''' </summary>
        Friend DrawObjects As Draw.CDrawObjects
        Friend Appearance_Anleimer As AppearanceAnleimer
        Friend Appearance_Anschnitte As AppearanceAnschnitt
        ''' <summary>
        ''' Chosen in Setze_Aktuelle_Values_Laut_Dim from the view, the layout and IsDim2, and
        ''' chosen again for each package, so it always belongs to the package currently being
        ''' drawn.
        ''' </summary>
        Friend Appearance As CAppearance = Nothing
        ''' <summary>
        ''' Set first from the whole project in DO_Draw, then overwritten per package from the
        ''' material's dimension in Draw_Detail_Package.
        ''' </summary>
        Friend IsDim2 As Boolean
        ''' <summary>
        ''' Either the caller's project or its CloneDeep result when a scale factor differs from 1;
        ''' every scaling pass writes its *_Scaled values into whatever this refers to.
        ''' </summary>
        Friend Project As Project = Nothing
        Friend Appearance_PartsList As AppearancePartsList = Nothing

        Friend Args As DrawArguments = Nothing

        ''' <summary>
        ''' Replaced for each package in Draw_Detail_Package; every later Convert_Rect call in that
        ''' package goes through it.
        ''' </summary>
        Friend ArgsTrans As CArgs_Trans

        Public SB_Width_Dim1_World As Double


        ''' <summary>
        ''' Set by Hole_Dim_Fuer_Projekt; only IsAllDim1 decides that method's result.
        ''' </summary>
        Private Property IsAllDim1 As Boolean
        Private Property IsAllDim2 As Boolean
        Public Property CurrentMaterial As Material = Nothing
        ''' <summary>
        ''' Largest scaled blanc width and height over all result packages, recomputed on each
        ''' Setze_Aktuelle_Values_Laut_Dim call.
        ''' </summary>
        Public Size_SB_Max As New SizeF
        ''' <summary>
        ''' Sums of the scaled blanc widths and heights over all result packages. A blanc used by
        ''' two packages counts twice.
        ''' </summary>
        Public Size_SB_Summen As New SizeF

#Region "Props Allgemein"
        Friend ReadOnly Property MeasureInfos As Base.MeasureInfos
            Get
                ' Chooses the Dim2 or the Dim1 measurement settings according to the current
                ' package's dimension.
                Return If(IsDim2, Args.Appearances.MeasureInfos_Dim2, Args.Appearances.MeasureInfos_Dim1)
            End Get
        End Property
        Friend ReadOnly Property IsDim1 As Boolean
            Get
                Return Not IsDim2
            End Get
        End Property
        Friend ReadOnly Property IsGedreht As Boolean
            Get
                ' True only for the lying view; the measurement code gets it as the rotation flag.
                Return Args.DrawInfos.Ansicht = Ansicht.Liegend
            End Get
        End Property
        Friend ReadOnly Property IsUebersicht As Boolean
            Get
                Return Args.Layout = [EN].Layout.Uebersicht
            End Get
        End Property
        Friend ReadOnly Property IsDetail As Boolean
            Get
                Return Args.Layout = [EN].Layout.Detail
            End Get
        End Property
        Friend ReadOnly Property IsShownPartList As Boolean
            Get
                ' The parts list is drawn only in detail layout and only when the top-right option
                ' is enabled; in overview layout it is never shown.
                If Args.Layout = [EN].Layout.Detail Then
                    If Args.DrawInfos.Show_PartList_on_TopRight Then Return True
                End If
                Return False
            End Get
        End Property
#End Region

        Public ReadOnly Property DPI As Double
            Get
                ' Returns -1 until DO_Draw has stored the arguments.
                If Args Is Nothing Then Return -1
                Return Args.DPI
            End Get
        End Property


#Region "New"
        ''' <summary>
        ''' Entry point for a normal drawing. Steps run in a fixed order: Args and Project must be
        ''' set before the dimension and scaling step, and that step must come before any package is
        ''' drawn, because it fills the appearance and the scaled sizes.
        ''' </summary>
        Public Function DO_Draw(Args As DrawArguments) As Draw.CDrawObjects
            DrawObjects = New Draw.CDrawObjects(Args.Graphics)
            Me.Args = Args
            ' Sets the DPI used by the DorraLor unit converters, which Draw_Detail_Package later
            ' uses for MM-to-pixel conversion.
            DorraLor.Units.GraphicsDpi.SetGraphicsDpi(Args.DPI)

            ' Background rectangle that covers the whole page; it is added first, so it comes
            ' before every other object in the list.
            DrawObjects.Add_Rect(Draw.Flag.MainRectToFill, Args.Bounds_MM,
                                 System.Drawing.Color.Empty, Args.Appearances.BackColor)

            Project = Args.DrawObjekt.Project
            ' With scale 1 on both axes the caller's project is used directly. Otherwise the
            ' scaling passes work on the CloneDeep result.
            If Not Args.DrawInfos.Scale_X = 1 Or Not Args.DrawInfos.Scale_Y = 1 Then
                Project = Project.CloneDeep
            End If

            Select Case Args.Layout
                Case [EN].Layout.Detail
                    Appearance_Anleimer = Args.Appearances.Appearance_Anleimer_Detail
                    Appearance_Anschnitte = Args.Appearances.Appearance_Anschnitt_Detail
                Case [EN].Layout.Uebersicht
                    Appearance_Anleimer = Args.Appearances.Appearance_Anleimer_Uebersicht
                    Appearance_Anschnitte = Args.Appearances.Appearance_Anschnitt_Uebersicht
            End Select
            ' Protectors need an appearance even for a layout that matches neither case. The
            ' trim-cut appearance gets no such default.
            If Appearance_Anleimer Is Nothing Then Appearance_Anleimer = New AppearanceAnleimer

            ' A project starts as Dim2 unless every package is Dim1. Draw_Detail_Package then
            ' overrides this per package.
            Setze_Aktuelle_Values_Laut_Dim(Hole_Dim_Fuer_Projekt = IOptiObjects.DimensionEnum.DIM2)

            Args.Ersetzlisten.Init_Formate(Args.Appearances)
            If Args.Layout = [EN].Layout.Uebersicht Then
                Draw_Uebersicht()
            Else
                ' The package from the drawing object is scaled here because it is drawn directly,
                ' not taken from Project.Result.Packages.
                Dim Pg = Args.DrawObjekt.Get_Package
                DO_Scale_PG(Pg)
                Draw_Detail_Package(Pg)
            End If

            Return DrawObjects
        End Function
        ''' <summary>
        ''' Draws the full message text of an exception in red Arial 10 inside a rectangle of the
        ''' given size at the origin. The collection is created without a Graphics object.
        ''' </summary>
        Public Function DO_DrawException(Size As SizeF, Ex As Exception,
                                         MessagesOnly As Boolean) As Draw.CDrawObjects

            DrawObjects = New Draw.CDrawObjects(Nothing)
            ' MessagesOnly inverts only the second flag passed to GetAllMessages; the other two
            ' are always True.
            Dim AllMessages = Ex.GetAllMessages(True, Not MessagesOnly, True)

            Dim Rf As New RectangleF(Point.Empty, Size)
            Dim Fo As New Font("Arial", 10)
            DrawObjects.Add_Text(Draw.Flag.Exception, AllMessages, Rf, Fo, System.Drawing.Color.Red)

            Return DrawObjects
        End Function
        ''' <summary>
        ''' Stores both "all same dimension" flags as a side effect. Returns DIM1 only when every
        ''' package is Dim1, so a mixed project counts as DIM2.
        ''' </summary>
        Private Function Hole_Dim_Fuer_Projekt() As IOptiObjects.DimensionEnum
            IsAllDim1 = Project.Result.DimensionMulti.IsDim1All
            IsAllDim2 = Project.Result.DimensionMulti.IsDim2All
            If IsAllDim1 Then Return DimensionEnum.DIM1
            Return DimensionEnum.DIM2
        End Function
        ''' <summary>
        ''' Rescales the whole project, then chooses the appearance and recomputes the blanc size
        ''' totals. Draw_Detail_Package calls it once per package, so it must give the same result
        ''' when repeated. Blanc and cut sizes are recomputed from the unscaled Calculation values,
        ''' so they do not compound.
        ''' </summary>
        Private Sub Setze_Aktuelle_Values_Laut_Dim(IsDim2 As Boolean)
            Me.DO_Scale_Project()
            Me.IsDim2 = IsDim2

            'Appearance:
            Select Case Args.DrawInfos.Ansicht
                ' Liegend picks the lying Dim1 appearances; every other view falls through to the
                ' standing ones. Dim2 uses the same appearance in both views.
                Case Is = Ansicht.Liegend
                    Select Case Args.Layout
                        Case Is = [EN].Layout.Detail
                            Appearance = If(IsDim2, Args.Appearances.Dim2_Detail,
                                            Args.Appearances.Dim1_Liegend_Detail)
                        Case Is = [EN].Layout.Uebersicht
                            Appearance = If(IsDim2, Args.Appearances.Dim2_Uebersicht,
                                            Args.Appearances.Dim1_Liegend_Uebersicht)
                    End Select
                Case Else
                    Select Case Args.Layout
                        Case Is = [EN].Layout.Detail
                            Appearance = If(IsDim2, Args.Appearances.Dim2_Detail,
                                            Args.Appearances.Dim1_Stehend_Detail)
                        Case Is = [EN].Layout.Uebersicht
                            Appearance = If(IsDim2, Args.Appearances.Dim2_Uebersicht,
                                            Args.Appearances.Dim1_Stehend_Uebersicht)
                    End Select
            End Select

            '.  Size_SB_Max und Size_SB_Summen
            Size_SB_Max = New SizeF(0, 0)
            Size_SB_Summen = New SizeF(0, 0)

            ' Example: two packages on blancs of 2800x2070 and 3050x1300 give Summen 5850x3370 and
            ' Max 3050x2070.
            For Each Pg In Project.Result.Packages
                Dim SB = Project.Source.Blancs.ItemById(Pg.SourceBlancId)
                Size_SB_Summen.Width += SB.CalcWidth_Scaled
                Size_SB_Summen.Height += SB.CalcHeight_Scaled

                If Size_SB_Max.Width < SB.CalcWidth_Scaled Then Size_SB_Max.Width = SB.CalcWidth_Scaled
                If Size_SB_Max.Height < SB.CalcHeight_Scaled Then Size_SB_Max.Height = SB.CalcHeight_Scaled

            Next


            If IsDim2 Then
                Appearance_PartsList = Args.Appearances.Dim2_PartList_on_TopRight
            Else
                Appearance_PartsList = Args.Appearances.Dim1_PartList_on_TopRight
            End If

        End Sub
        Private Sub Draw_Uebersicht()
            If IsDim2 Then
                Draw_Uebersicht_Dim2()
            Else
                Draw_Uebersicht_Dim1()
            End If

        End Sub
        ''' <summary>
        ''' Lays out all packages in a grid and draws each one as a detail package inside its own
        ''' cell.
        ''' </summary>
        Private Sub Draw_Uebersicht_Dim1()
            Dim Ov As AppearanceOverview_Dim1 = Args.Appearances.Overview_Dim1
            Dim Rects As New CMyRects
            Dim r As New CMyRect(Args.Bounds_MM)
            Dim B1 As Single = 0

            Hole_Uebersicht_Rects(Ov, Rects, r, B1)

            'Alle Packages zeichnen:
            With Project.Result.Packages
                For i = 0 To .Count - 1
                    ' The cell rectangles from Hole_Uebersicht_Rects are relative to the inner
                    ' bounds, so each is moved by that area's top-left corner.
                    Dim R1 = Rects(i)
                    R1.Move_Rel(r.X1, r.Y1)
                    If Ov.Border_for_every_Package.Width_Px > 0 Then
                        DrawObjects.Add_Rect(Draw.Flag.MainPackage, R1.To_R, Ov.Border_for_every_Package)
                        ' The cell shrinks or grows by the border width, so the package is drawn
                        ' in the adjusted cell.
                        R1.Inflate(Ov.Border_for_every_Package.Width_Px)
                    End If

                    ' Args.Bounds_MM is overwritten with the cell, and Draw_Detail_Package reads
                    ' it as its page. It is not restored afterwards, so after the loop it holds
                    ' the last cell.
                    Args.Bounds_MM = R1.To_Rf
                    Draw_Detail_Package(.Item(i))
                Next
            End With
        End Sub

        ''' <summary>
        ''' Same as the Dim1 version except for the overview appearance type. Rects must contain at
        ''' least one entry for each package.
        ''' </summary>
        Private Sub Draw_Uebersicht_Dim2()
            Dim Ov As AppearanceOverview_Dim2 = Args.Appearances.Overview_Dim2
            Dim Rects As New CMyRects
            Dim r As New CMyRect(Args.Bounds_MM)
            Dim B1 As Single = 0

            Hole_Uebersicht_Rects(Ov, Rects, r, B1)

            'Alle Packages zeichnen:
            With Project.Result.Packages
                For i = 0 To .Count - 1
                    Dim R1 = Rects(i)
                    R1.Move_Rel(r.X1, r.Y1)
                    If Ov.Border_for_every_Package.Width_Px > 0 Then
                        DrawObjects.Add_Rect(Draw.Flag.MainPackage, R1.To_R, Ov.Border_for_every_Package)
                        R1.Inflate(Ov.Border_for_every_Package.Width_Px)
                    End If

                    Args.Bounds_MM = R1.To_Rf
                    Draw_Detail_Package(.Item(i))
                Next
            End With

        End Sub
        ''' <summary>
        ''' Builds the inner drawing area from the page bounds and border offsets, and fills
        ''' resRects with one cell per package. The Dim1 branch uses Overview_Dim1 from Args for the
        ''' maximum width and centering, not OverDim. The Dim1 branch also returns the width of one
        ''' part in resBreite_1Teil_Bei_Dim1.
        ''' </summary>
        Private Sub Hole_Uebersicht_Rects(OverDim As AppearanceOverview_Base, ByRef resRects As CMyRects,
                                          ByRef resRpixInnenBounds As CMyRect, ByRef resBreite_1Teil_Bei_Dim1 As Single)
            'Bereitete Zeichenfläche (RinnenBounds)
            resRpixInnenBounds = New CMyRect(Args.Bounds_MM)
            resRpixInnenBounds.Inflate(OverDim.Offset_Border_To_Page)
            ' The second offset, from the border to the packages, applies only when a total border
            ' is drawn.
            If OverDim.Border_Total.Width_Px > 0 Then
                DrawObjects.Add_Rect(Draw.Flag.MainPackagesALL, resRpixInnenBounds.To_R,
                                     OverDim.Border_Total, Nothing)
                resRpixInnenBounds.Inflate(OverDim.Offset_Border_To_Packages)
            End If

            Dim Pg_Pf_Offset = OverDim.Offset_Packages

            With Project.Result.Packages
                If IsDim1 Then
                    resRects.Init_Nebeneinander(resRpixInnenBounds.dX, resRpixInnenBounds.dY, .Count, Pg_Pf_Offset,
                                                Args.DrawInfos.Ansicht = Ansicht.Liegend,
                                                Args.Appearances.Overview_Dim1.Width_Maximal_For_Package,
                                                Args.Appearances.Overview_Dim1.Center_Packages,
                                                resBreite_1Teil_Bei_Dim1)
                Else
                    Dim dXdY As Single = resRpixInnenBounds.dX / resRpixInnenBounds.dY
                    ' The aspect ratio passed to the grid layout is 1 for a Dim1 multi-dimension
                    ' result. Otherwise it is the ratio of the summed blanc sizes, for example
                    ' 5850/3370 ≈ 1.74. With no packages both sums are 0, and the Single division
                    ' gives NaN instead of throwing.
                    If Project.Result.DimensionMulti = DimensionMultiEnum.DIM1 Then
                        dXdY = 1
                    Else
                        dXdY = Size_SB_Summen.Width / Size_SB_Summen.Height
                    End If

                    resRects = New CMyRects
                    resRects.Init_Von_Ermitteln_Anz_hor_Vert(resRpixInnenBounds.dX, resRpixInnenBounds.dY, dXdY, 1, .Count, Pg_Pf_Offset, 0, 0, Args.DrawInfos.Ansicht = Ansicht.Liegend)
                End If
            End With

        End Sub
#End Region
        ''' <summary>
        ''' Draws one package into Args.Bounds_MM. Ar is reused for every text template: each
        ''' element sets Ar.Text, then runs DO_Replace_Text, then reads Text_Replaced_Std and
        ''' Text_Replaced_Alternativ.
        ''' </summary>
        Private Sub Draw_Detail_Package(Pg As OptiObjects.Package)
            Dim SB = Project.Source.Blancs.ItemById(Pg.SourceBlancId)

            CurrentMaterial = Project.Source.Materials.ItemByKey(SB.MaterialKey)

            ' The material of the package's blanc decides Dim1 or Dim2. This re-runs the scaling
            ' and appearance selection, so later steps use this package's appearance.
            IsDim2 = CurrentMaterial.Dimension = IOptiObjects.DimensionEnum.DIM2
            Setze_Aktuelle_Values_Laut_Dim(IsDim2)
            Dim Ar = New CArgs_ReplaceText With {.Draw = Me}
            Ar.Init(Me, Appearance.Package.Text)
            Args.Ersetzlisten.DO_Replace_Text(Ar, Nothing, Pg, SB, Pg.GainInfo)

            Dim B_Header_MM As Single = 0
            Dim Fak_Height_To_Abstand As Single = 0
            If Args.DrawInfos.Show_PackageHeader Then

                ' The header text is measured with word wrap at the page width in pixels, and its
                ' height in mm plus 1 mm of padding is reserved.
                Dim wPix = DorraLor.Units.GraphicsUnitConverter.MMToPixel(Args.Bounds_MM.Width)
                Dim fr = FontUnitConverter.MeasureString(Args.Graphics, Ar.Text_Replaced_Std,
                                                         Appearance.Package.Text.Font.Get_Font, CInt(wPix))
                B_Header_MM = fr.SizeMM.Height + 1

            End If

            Dim PgLayout As New CLayoutPackage
            Dim SBSizeMM As New SizeF(SB.CalcWidth_Scaled, SB.CalcHeight_Scaled)
            If IsUebersicht Then
                ' In the overview every Dim1 package gets the tallest blanc height, so all strips
                ' share one height scale.
                If Pg.Dimension = IOptiObjects.DimensionEnum.DIM1 Then
                    SBSizeMM.Height = Size_SB_Max.Height
                End If
            End If

            ' The lying view swaps width and height before layout.
            If Args.DrawInfos.Ansicht = Ansicht.Liegend Then SBSizeMM = SBSizeMM.Trans
            Dim R_Rahmen As CMyRect = Nothing
            Dim R_Innen As CMyRect = Nothing
            ' R_Rahmen and R_Innen are filled by PgLayout.Init and are not read before this call.
            PgLayout.Init(Me, Pg, SBSizeMM, B_Header_MM, Fak_Height_To_Abstand, R_Rahmen, R_Innen)
            ' Stops without drawing when the package box has no positive width and height.
            If Not PgLayout.Box_PM_PM.DX_AND_DY_GT0 Then Exit Sub

            ' Overview Dim1 packages shrink the box to the blanc height times
            ' Fak_Height_To_Abstand. Example: dY 120, blanc height 600, factor 0.1: Add_H = 60, H
            ' = 60, Y1 moves down 60, so a 60-high box stays at the bottom. In the rotated view,
            ' X2 is cut back instead, so the width becomes Add_H.
            If IsUebersicht Then
                If Pg.Dimension = IOptiObjects.DimensionEnum.DIM1 Then

                    Dim Add_H = SB.CalcHeight_Scaled.ToSingle * Fak_Height_To_Abstand

                    If IsGedreht Then
                        Dim W As Single = PgLayout.Box_PM_PM.dX - Add_H

                        PgLayout.Box_PM_PM.X2 -= W
                    Else
                        Dim H As Single = PgLayout.Box_PM_PM.dY - Add_H
                        PgLayout.Box_PM_PM.Y1 += H
                    End If
                End If
            End If

            DrawObjects.Add_Rect(Draw.Flag.MainPackage, R_Rahmen.To_R, Args.DrawInfos.Offset.Border)

            ArgsTrans = New CArgs_Trans
            ' Converts package coordinates to page coordinates for this box, view, height factor,
            ' blanc and mirror setting. Converted_R holds the result of the latest Convert_Rect,
            ' so each caller reads it right after converting.
            ArgsTrans.Init_1x(Me, Args.Bounds_MM.ToMyRect, Args.DrawInfos.Ansicht, Fak_Height_To_Abstand, SB, Args.DrawInfos.Show_Mirrored)
            ArgsTrans.Init_Box(PgLayout.Box_PM_PM)

            '. Header:
            If Args.DrawInfos.Show_PackageHeader Then
                Dim Header = DrawObjects.Add_Text(Draw.Flag.PackageHeader, Appearance.Package, Appearance.Package.Header_BackColor, PgLayout.Box_PM_UE, Ar.Text_Replaced_Std, Ar.Text_Replaced_Alternativ, Args.Appearances.Font_Step, Args.DrawInfos.Show_BackColors, Appearance.Package.Header_Border, Draw.TextMode.InLayoutRectangle)
            End If


            '. Blanc MM:
            Dim SBr As New CMyRect(0, 0, SB.CalcWidth_Scaled.ToSingle, SB.CalcHeight_Scaled.ToSingle)
            ' The blanc rectangle starts at the origin with its scaled size; conversion places it
            ' in the package box.
            ArgsTrans.Convert_Rect(SBr, Pg.IsDim1, True)
            Dim SB_MM_Trans = ArgsTrans.Converted_R
            DrawObjects.Add_Rect(Draw.Flag.Blanc, SB_MM_Trans,
                                 SB.GetColor, Appearance.Package.Border.Color, Appearance.Package.Border.Width_Px, Args.DrawInfos.Show_BackColors)

            ' Each result cut can have several positions; each position is drawn as its own text
            ' box coloured by its source cut.
            For Each R As OptiObjects.ResultCut In Pg.Cuts

                Dim SC = Project.Source.Cuts.ItemById(R.SourceCutId)

                'Cuts:
                For Each CutPos As OptiObjects.ResultPosition In R.Positions

                    Ar.Text = Appearance.Cuts.Text
                    Args.Ersetzlisten.DO_Replace_Text(Ar, Nothing, R, SB, SC, CutPos)
                    Dim Rcut = CutPos.ToMyRect_Scaled
                    ArgsTrans.Convert_Rect(Rcut, Pg.IsDim1, True)

                    ' Hiding texts only blanks the standard text. The alternative text is still
                    ' passed on.
                    If Args.DrawInfos.Show_Texts_in_Cuts_and_Rests = False Then
                        Ar.Text_Replaced_Std = ""
                    End If
                    Dim C As Color = SC.GetColor
                    Dim Tx = DrawObjects.Add_Text(Draw.Flag.Cut, Appearance.Cuts, C, ArgsTrans.Converted_R, Ar.Text_Replaced_Std, Ar.Text_Replaced_Alternativ, Args.Appearances.Font_Step, Args.DrawInfos.Show_BackColors, Appearance.Cuts.Border, Draw.TextMode.InLayoutRectangle)

                    'Anleimer:
                    DO_Draw_Anleimer(SC, Rcut, ArgsTrans.Converted_R, CutPos.IsRotated)

                    'TrimCuts:
                    If Args.DrawInfos.Show_TrimCuts Then
                        Dim ScaX = Args.DrawInfos.Scale_X
                        Dim ScaY = Args.DrawInfos.Scale_Y
                        If ScaX < 0.1 Then ScaX = 1
                        If ScaY < 0.1 Then ScaY = 1
                        ' Works on a copy so the position used for the cut box stays unchanged.
                        ' The margins turn with the part. Example: Left 100, Width 500 with left
                        ' margin 5 and width margin 10 gives Left 105, Width 490.
                        Dim cpos = CutPos.CloneDeepOfT
                        Dim m = SC.GetMargins
                        If CutPos.IsRotated Then m.DoRotateRight()
                        cpos.Left += m.Left
                        cpos.Top -= m.Top
                        cpos.Width -= m.Width
                        cpos.Height -= m.Height

                        ' The copy is re-scaled with the same factor fallback as DO_Scale_PG,
                        ' values below 0.1 become 1, so its scaled rectangle matches the shifted
                        ' margins.
                        cpos.Set_Scaled(ScaX, ScaY)

                        Dim rn = cpos.ToMyRect_Scaled
                        ArgsTrans.Convert_Rect(rn, Pg.IsDim1, True)
                        DrawObjects.Add_Rect(Draw.Flag.Trim, ArgsTrans.Converted_R, Nothing, System.Drawing.Color.Red, 1, False, Drawing2D.DashStyle.Dot)
                    End If

                Next

            Next
            Dim hm = CInt(Args.Bounds_MM.Height)

            '. Rests:
            If Args.DrawInfos.Show_Rests Then
                For Each Rest1 As OptiObjects.Rest In Pg.RestsAccordingToParameters
                    Ar.Text = Appearance.Rests.Text
                    ' Both names refer to the same rest, so the text replacement and the rectangle
                    ' use one object.
                    Dim Rest1_Scale = Rest1
                    Args.Ersetzlisten.DO_Replace_Text(Ar, Nothing, Rest1, Rest1_Scale, SB)
                    Dim Rr = Rest1_Scale.ToMyRect_Scaled
                    ArgsTrans.Convert_Rect(Rr, Pg.IsDim1, True)

                    If Args.DrawInfos.Show_Texts_in_Cuts_and_Rests = False Then
                        Ar.Text_Replaced_Std = ""
                    End If

                    DrawObjects.Add_Text(Draw.Flag.Rest, Appearance.Rests,
                                         Appearance.Rests.BackColor, ArgsTrans.Converted_R, Ar.Text_Replaced_Std, Ar.Text_Replaced_Alternativ, Args.Appearances.Font_Step,
                                         Args.DrawInfos.Show_BackColors, Appearance.Rests.Border, Draw.TextMode.InLayoutRectangle)
                Next
            End If

            '. TrimBlancs
            If Args.DrawInfos.Show_TrimBlancs Then
                Dim Margins = SB.GetMargins
                ' Trim strips are drawn only when the blanc has a non-zero margin; each trim
                ' position is scaled like the rest of the geometry and filled with the trim
                ' appearance colours.
                If Not Margins.IsAll0 Then
                    Dim TrimPositions = SB.GeTrimPositions
                    For Each Trimp In TrimPositions
                        Dim ScaX = Args.DrawInfos.Scale_X
                        Dim ScaY = Args.DrawInfos.Scale_Y
                        If ScaX < 0.1 Then ScaX = 1
                        If ScaY < 0.1 Then ScaY = 1

                        Trimp.Set_Scaled(ScaX, ScaY)

                        Dim TrimRect = Trimp.ToMyRect_Scaled
                        ArgsTrans.Convert_Rect(TrimRect, Pg.IsDim1, True)

                        DrawObjects.Add_Rect(Draw.Flag.Anschnitt, ArgsTrans.Converted_R, Appearance_Anschnitte.BackColor, Appearance_Anschnitte.BorderColor, 1, True)

                    Next
                End If
            End If

            '. Holes
            If Args.DrawInfos.Show_Holes Then
                If SB.Holes IsNot Nothing Then
                    For j = 0 To SB.Holes.Count - 1
                        Dim Ho = SB.Holes(j)
                        Ar.Text = Appearance.Hole.Text
                        Args.Ersetzlisten.DO_Replace_Text(Ar, Nothing, Ho)
                        Dim R = Ho.ToMyRect_Scaled
                        ArgsTrans.Convert_Rect(R, Pg.IsDim1, True)

                        ' Each hole uses its own ARGB colour, not an appearance colour.
                        Dim Col As Color = System.Drawing.Color.FromArgb(Ho.ColorInt)
                        If Args.DrawInfos.Show_Texts_in_Cuts_and_Rests = False Then
                            Ar.Text_Replaced_Std = ""
                        End If
                        DrawObjects.Add_Text(Draw.Flag.Hole, Appearance.Hole, Col, ArgsTrans.Converted_R, Ar.Text_Replaced_Std, Ar.Text_Replaced_Alternativ, Args.Appearances.Font_Step, Args.DrawInfos.Show_BackColors, Appearance.Hole.Border, Draw.TextMode.InLayoutRectangle)
                    Next
                End If
            End If

            '. Measurements
            If Args.DrawInfos.Show_Measurement Then
                ' One measurement drawer is set up once with MeasArgs. Before each DO_Draw,
                ' MeasArgs.Init switches the box and side, so Init must always come before
                ' DO_Draw.
                Dim c As New CDraw_Measurement

                Dim MeasArgs As New CArgs_MeasurInhalte
                MeasArgs.Init1x(Pg, SB, MeasureInfos, IsGedreht, Fak_Height_To_Abstand)

                c.Init(Me, MeasArgs)

                If Args.DrawInfos.Show_Measurement_Ver Then
                    ' Vertical measurements go on the left and right boxes; horizontal ones on the
                    ' top and bottom boxes. The WinForms border-side enum is used only to name the
                    ' side.
                    MeasArgs.Init(PgLayout.Box_PM_Li, ToolStripStatusLabelBorderSides.Left)
                    c.DO_Draw()

                    MeasArgs.Init(PgLayout.Box_PM_RE, ToolStripStatusLabelBorderSides.Right)
                    c.DO_Draw()
                End If

                If Args.DrawInfos.Show_Measurement_Hor Then
                    MeasArgs.Init(PgLayout.Box_PM_OB, ToolStripStatusLabelBorderSides.Top)
                    c.DO_Draw()

                    MeasArgs.Init(PgLayout.Box_PM_Un, ToolStripStatusLabelBorderSides.Bottom)
                    c.DO_Draw()
                End If

            End If

            '. Schnittlinien
            If Args.DrawInfos.Show_Schnittlinien Then
                Dim Ap = Appearance.Cuttinglines
                ' Each guillotine cut comes as a zero-width or zero-height rectangle. It is turned
                ' into a line and, when the text is not empty, labelled at one end.
                For Each Sh As GuillotineSnip In Pg.GuillotineSnips

                    Ar.Text = Ap.Text
                    Dim Sh_Scale = Sh
                    Args.Ersetzlisten.DO_Replace_Text(Ar, Nothing, Sh, Sh_Scale)
                    Dim r = Sh_Scale.ToMyRect_Scaled
                    ArgsTrans.Convert_Rect(r, Pg.IsDim1, True)

                    'Linie:
                    Dim P1, P2 As PointF
                    Hole_Ps_Schnittlinie(ArgsTrans.Converted_R, P1, P2)
                    DrawObjects.Add_Line(Draw.Flag.Schnittlinie, Ap.LineColor, P1, P2, Ap.LineWidth)

                    'Text Linie:
                    Dim TextP As String = Ar.Text_Replaced_Std
                    Dim Align As ContentAlignment
                    Dim OffX As Single = 0
                    Dim OffY As Single = 0
                    Dim Pz As PointF
                    If TextP <> "" Then
                        ' Horizontal lines get their label at P2, moved along X by the end offset.
                        ' Vertical lines get it at P1, moved up along Y by the same offset.
                        If Sh.Direction = IOptiObjects.DirectionEnum.HOR Then
                            TextP &= Ap.TextAppend_if_Hor
                            Align = Ap.Alignment_Hor
                            OffX = Ap.Offset_to_LineEnd
                            Pz = P2
                        Else
                            TextP &= Ap.TextAppend_if_Ver
                            Align = Ap.Alignment_Ver
                            OffY = -Ap.Offset_to_LineEnd
                            Pz = P1
                        End If

                        Dim Gedreht = Args.DrawInfos.Ansicht = Ansicht.Liegend
                        Gedreht = False

                        DrawObjects.Add_Text_an_Point_ausrichten(Draw.Flag.SchnittlinieText, Ap.Text.Font.Get_Font, TextP, Ap.Text.Color, Pz, Gedreht, Align, OffX, OffY)
                    End If

                Next
            End If

            '. PartList
            If IsShownPartList Then
                Dim B = New SolidBrush(Appearance_PartsList.Color)
                ' The parts list text is placed in its layout box, top-left aligned, with the
                ' parts-list font and colour.
                Dim T = DrawObjects.Add_Text(Draw.Flag.TextPartList, PgLayout.Text_PartList, PgLayout.Box_PartList_MM.To_Rf, Appearance_PartsList.Font.Font, Appearance_PartsList.Color)
                T.TextAlignment = TextAlignment.TopLeft
                B.Dispose()
            End If

        End Sub

        ''' <summary>
        ''' Draws protector marks on every side of a cut that has one assigned. This happens only
        ''' when protectors are shown and the source cut has a protector list.
        ''' </summary>
        Private Sub DO_Draw_Anleimer(SC As SourceCut, Rcut As CMyRect, RcutTrans As CMyRect, IsRotated As Boolean)
            If Not Args.DrawInfos.Show_Protectors Then Exit Sub
            If SC.Protectors Is Nothing Then Exit Sub

            Dim Sides() As SideEnum = mTools.Get_All_Sides
            For Each Si In Sides
                Me.DO_Draw_Anleimer1(SC, Rcut, RcutTrans, IsRotated, Si)
            Next
        End Sub
        ''' <summary>
        ''' Draws one small strip inside the cut rectangle, near the side, centred along the edge,
        ''' to show that this edge has a protector.
        ''' </summary>
        Private Sub DO_Draw_Anleimer1(SC As SourceCut, Rcut As CMyRect, RcutTrans As CMyRect, IsRotated As Boolean, Side As SideEnum)
            Dim KanteKey = SC.Protectors.GetProtectorForSide(Side)
            If KanteKey.IsLeer Then Exit Sub
            Dim ColInvAp As Color = System.Drawing.Color.DarkGray
            Dim ColVis As Color = System.Drawing.Color.Black
            ' A known protector key gives its own colour; an unknown key keeps black.
            Dim Kan = Project.Source.Protectors.ItemByKey(KanteKey)
            If Kan IsNot Nothing Then
                ColVis = System.Drawing.Color.FromArgb(Kan.ColorInt)
            End If
            ' Cloned so the moves below do not change the cut rectangle the caller drew.
            RcutTrans = RcutTrans.Clone
            Dim MinR = Math.Min(RcutTrans.dX, RcutTrans.dY)


            Dim Breite_mm As Single = 20
            Dim width_mm As Single = 20        'Gesamtbreite inkl. Anschnitt
            Dim anschnitt_mm As Single = 5
            Dim MinDelta As Single = 5
            ' Strip thickness and its distance from the edge are both one twentieth of the shorter
            ' side. Example: a 200x100 cut gives MinR 100, strip 5 thick and 5 from the edge.
            Dim dBreite As Single = MinR / width_mm
            Dim dDTrim As Single = MinR / Breite_mm

            ' Maps the part's side to the side it appears on after rotation and view
            ' transformation.
            Dim SidTrans = ArgsTrans.Hole_Side_Mit_AL_toDraw(Side, IsRotated)
            With RcutTrans
                Select Case SidTrans
                    Case SideEnum.TOP
                        ' The strip is one fifth of the edge long and centred. For dX 200: W 40,
                        ' W1 80, so X1+80 and X2-80 leave 40.
                        Dim W = RcutTrans.dX / anschnitt_mm
                        Dim W1 = (RcutTrans.dX - W) / 2
                        .X1 += W1
                        .X2 -= W1

                        .Y1 += dDTrim
                        .Y2 = .Y1 + dBreite

                        DrawObjects.Add_Rect(Draw.Flag.Anleimer, .To_Rf, ColVis, ColVis, ColInvAp, 1)
                    Case SideEnum.BOTTOM
                        Dim W = RcutTrans.dX / anschnitt_mm
                        Dim W1 = (RcutTrans.dX - W) / 2
                        .X1 += W1
                        .X2 -= W1

                        .Y2 -= dDTrim
                        .Y1 = .Y2 - dBreite
                        DrawObjects.Add_Rect(Draw.Flag.Anleimer, .To_Rf, ColVis, ColVis, ColInvAp, 1)


                    Case SideEnum.LEFT
                        Dim H = RcutTrans.dY / anschnitt_mm
                        Dim H1 = (RcutTrans.dY - H) / 2
                        .X1 += dDTrim
                        .X2 = .X1 + dBreite
                        .Y1 += H1
                        .Y2 -= H1

                        DrawObjects.Add_Rect(Draw.Flag.Anleimer, .To_Rf, ColVis, ColVis, ColInvAp, 1)
                    Case SideEnum.RIGHT
                        Dim H = RcutTrans.dY / anschnitt_mm
                        Dim H1 = (RcutTrans.dY - H) / 2
                        ' The strip is placed so that its right end lies dDTrim inside the right
                        ' edge, like BOTTOM measures from Y2.
                        .X1 = .X2 - dDTrim - dBreite
                        .X2 = .X1 + dBreite
                        .Y1 += H1
                        .Y2 -= H1
                        DrawObjects.Add_Rect(Draw.Flag.Anleimer, .To_Rf, ColVis, ColVis, ColInvAp, 1)

                End Select
            End With

        End Sub
        ''' <summary>
        ''' Turns a degenerate cut rectangle into two points. When X1 = X2 the line is vertical at
        ''' X2, running from Y1 to Y2. Otherwise it is horizontal at Y2, running from X1 to X2.
        ''' Example: (10,40)-(10,90) gives (10,40) and (10,90) before mTools.Order is applied to
        ''' each coordinate pair.
        ''' </summary>
        Private Sub Hole_Ps_Schnittlinie(R As CMyRect, ByRef resP1 As PointF, ByRef resP2 As PointF)
            Dim x1 As Single = R.X2
            Dim y1 As Single = R.Y2
            Dim x2 = x1
            Dim y2 = y1
            If R.X1 = R.X2 Then
                y1 = R.Y1
            Else
                x1 = R.X1
            End If

            mTools.Order(x1, x2)
            mTools.Order(y1, y2)

            resP1 = New PointF(x1, y1)
            resP2 = New PointF(x2, y2)
        End Sub
        ''' <summary>
        ''' Writes scaled sizes for every blanc, hole and source cut, then scales every result
        ''' package. Factors below 0.1, including 0 and negatives, fall back to 1, so 0.05 draws at
        ''' full size while 0.5 halves.
        ''' </summary>
        Private Sub DO_Scale_Project()
            Dim ScaX = Args.DrawInfos.Scale_X
            Dim ScaY = Args.DrawInfos.Scale_Y
            If ScaX < 0.1 Then ScaX = 1
            If ScaY < 0.1 Then ScaY = 1
            With Project.Source
                For Each SB In .Blancs
                    SB.CalcWidth_Scaled = SB.CalculationWidth * ScaX
                    SB.CalcHeight_Scaled = SB.CalculationHeight * ScaY
                    For Each Ho In SB.Holes
                        Ho.Set_Scaled(ScaX, ScaY)
                    Next
                Next
                For Each SC In .Cuts
                    SC.CalcWidth_Scaled = SC.CalculationWidth * ScaX
                    SC.CalcHeight_Scaled = SC.CalculationHeight * ScaY
                Next
            End With
            With Project.Result
                For Each pg In .Packages
                    DO_Scale_PG(pg)
                Next
            End With
        End Sub
        ''' <summary>
        ''' Scales all geometry of one package that the drawing reads: cut positions, guillotine
        ''' cuts, both rest lists and cutting approaches. Lists that are Nothing are skipped, except
        ''' the cut list.
        ''' </summary>
        Private Sub DO_Scale_PG(Pg As Package)
            Dim ScaX = Args.DrawInfos.Scale_X
            Dim ScaY = Args.DrawInfos.Scale_Y
            If ScaX < 0.1 Then ScaX = 1
            If ScaY < 0.1 Then ScaY = 1
            For Each Ca In Pg.Cuts
                For Each Cp In Ca.Positions
                    Cp.Set_Scaled(ScaX, ScaY)
                Next
            Next
            If Pg.GuillotineSnips IsNot Nothing Then
                For Each Gs In Pg.GuillotineSnips
                    Gs.Set_Scaled(ScaX, ScaY)
                Next
            End If
            If Pg.RestsAll IsNot Nothing Then
                For Each Re In Pg.RestsAll
                    Re.Set_Scaled(ScaX, ScaY)
                Next
            End If
            If Pg.RestsAccordingToParameters IsNot Nothing Then
                For Each Re In Pg.RestsAccordingToParameters
                    Re.Set_Scaled(ScaX, ScaY)
                Next
            End If
            ' Left and right approaches use the Y factor; top and bottom use the X factor.
            ' Example: with ScaX 0.5 and ScaY 2, a top value of 30 becomes 15, and a left value of
            ' 30 becomes 60.
            If Pg.CuttingApproaches IsNot Nothing Then
                If Pg.CuttingApproaches.Left IsNot Nothing Then
                    For Each Ap In Pg.CuttingApproaches.Left
                        Ap.Value_Scaled = Ap.Value * ScaY
                    Next
                End If
                If Pg.CuttingApproaches.Right IsNot Nothing Then
                    For Each Ap In Pg.CuttingApproaches.Right
                        Ap.Value_Scaled = Ap.Value * ScaY
                    Next
                End If
                If Pg.CuttingApproaches.Top IsNot Nothing Then
                    For Each Ap In Pg.CuttingApproaches.Top
                        Ap.Value_Scaled = Ap.Value * ScaX
                    Next
                End If
                If Pg.CuttingApproaches.Bottom IsNot Nothing Then
                    For Each Ap In Pg.CuttingApproaches.Bottom
                        Ap.Value_Scaled = Ap.Value * ScaX
                    Next
                End If
            End If

        End Sub
    End Class

End Namespace
