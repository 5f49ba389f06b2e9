' Renders one package, or the whole project in the Projekt layout, as a bitmap that a Drawer
' paints into PicImage inside scrollControl. Changes to PackageId, SettingsDraw, CurrentDrawInfos,
' the scroll area size, the zoom and any DrawInfos property either bump CurrentPaintState or set
' IsPending. DoRefreshReal then sizes the picture from the scroll area and zoom and calls
' DO_Create_Image. SettingsDraw picks the DrawInfos from the layout and the project's
' DimensionMulti, and bar items named like DrawInfos properties are data-bound to it, so toggling
' them redraws. Init_1x must run first, because until it sets IsInited, refreshing and drawing
' return early.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports RensaBex.OptiObjects
Imports GaldaTix
Imports galdaTix.EN
Imports galdaTix.Draw
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DorraLor
Imports DorraLor.Dx
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports IOptiObjects
Imports DorviNix.Settings

Namespace Controls
Partial Public Class UcPackagesDetail
    Inherits Base.UcBaseProject
    Implements DevExpress.Utils.Controls.IXtraResizableControl


#Region "IXtraResizableControl"

#Region "IsCaptionVisible"
    ''' <summary>
    ''' The hosting layout shows no caption for this control.
    ''' </summary>
    Public ReadOnly Property IsCaptionVisible As Boolean Implements DevExpress.Utils.Controls.IXtraResizableControl.IsCaptionVisible
        Get
            Return False
        End Get
    End Property
#End Region

#Region "MaxSize"
    Public Event Changed(sender As Object, e As EventArgs) Implements DevExpress.Utils.Controls.IXtraResizableControl.Changed
    ''' <summary>
    ''' Size bounds reported to the hosting layout: the control may be resized between 20x20 and
    ''' 3000x3000 pixels.
    ''' </summary>
    Public ReadOnly Property MaxSize As Size Implements DevExpress.Utils.Controls.IXtraResizableControl.MaxSize
        Get
            Const DEFAULTVALUE = 3000
            Return New Size(DEFAULTVALUE, DEFAULTVALUE)
        End Get
    End Property
#End Region

#Region "MinSize"
    Public ReadOnly Property MinSize As Size Implements DevExpress.Utils.Controls.IXtraResizableControl.MinSize
        Get
            Const DEFAULTVALUE = 20
            Return New Size(DEFAULTVALUE, DEFAULTVALUE)
        End Get
    End Property
#End Region

#End Region

    ''' <summary>
    ''' Overridable so a derived control can switch to the Projekt layout. That switch changes
    ''' PackageId, GetCurrentDimension, the visible bar items and how packages are sorted before
    ''' drawing.
    ''' </summary>
    Public Overridable ReadOnly Property Ansicht_Layout As galdaTix.EN.Layout = galdaTix.EN.Layout.Hoehe

    ''' <summary>
    ''' Backing value for PackageId; -1 means no package is selected.
    ''' </summary>
    Private mPackageId As Integer = -1
    ''' <summary>
    ''' In the Projekt layout the getter always returns -1, whatever was stored. IsOkPackageId is
    ''' then false and GetCurrentPackage returns Nothing. The setter still stores the value and
    ''' raises PropertyChanged, which sets IsPending.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Overridable Property PackageId As Integer
        Get

            If Ansicht_Layout = galdaTix.EN.Layout.Projekt Then Return -1

            Return mPackageId
        End Get
        Set(value As Integer)
            If Me.mPackageId = value Then Return

            Me.mPackageId = value

            CurrentPaintState += 1
            OnPropertyChanged("PackageId")
        End Set
    End Property
    ''' <summary>
    ''' Declared WithEvents, so assigning a new DrawInfos unhooks _CurrentDrawInfos_PropertyChanged
    ''' from the old object and hooks it to the new one.
    ''' </summary>
    Private WithEvents _CurrentDrawInfos As galdaTix.DrawInfos = Nothing

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property CurrentDrawInfos As DrawInfos
        Get
            Return Me._CurrentDrawInfos

        End Get
        Set(value As DrawInfos)
            ' Assigning the same object again returns here, which skips both the paint bump and
            ' the rebinding of the bar items.
            If Me._CurrentDrawInfos Is value Then Return
            Me._CurrentDrawInfos = value
            CurrentPaintState += 1

            DoBindCurrentDrawInfos()

        End Set
    End Property

    ''' <summary>
    ''' Needs both Project and SettingsDraw; otherwise CurrentDrawInfos keeps its previous value.
    ''' </summary>
    Private Sub SetCurrentDrawInfos()

        If IsOkCoProjekt And IsOkDrawingInfos Then

            ' IsDim1 is True only for Multi_1. Together with Ansicht_Layout, it selects
            ' which DrawInfos SettingsDraw hands out.
            Dim IsDim1 As Boolean = Me.Project.Result.DimensionMulti = IOptiObjects.DimensionMultiEnum.Multi_1
            CurrentDrawInfos = SettingsDraw.DrawInfosByInfos(Ansicht_Layout, IsDim1)
        End If
    End Sub

    Public Function GetCurrentDrawInfos() As DrawInfos
        Return Me.CurrentDrawInfos
    End Function

    Private ReadOnly Property IsOkPackageId() As Boolean
        Get
            Return PackageId > -1
        End Get
    End Property
    ''' <summary>
    ''' Projekt layout: reads the dimension of the first sub-project, so SubProjects must hold at
    ''' least one entry. Package layout: follows package, then its source blanc, then that blanc's
    ''' material. NotInit is returned when there is no result, no package id, or no package with
    ''' that id.
    ''' </summary>
    Public Function GetCurrentDimension() As IOptiObjects.DimensionEnum
        If IsOkCoResult = True Then
            If (Ansicht_Layout = galdaTix.EN.Layout.Projekt) Then
                Return Me.Project.Result.SubProjects(0).Source.Dimension
            ElseIf IsOkPackageId Then

                Dim Pakmuster = GetCurrentPackage()
                If Pakmuster Is Nothing Then Return IOptiObjects.DimensionEnum.NotInit

                Dim Rohling = Me.Project.Source.Blancs.ItemById(Pakmuster.SourceBlancId)
                Dim xMaterial = Me.Project.Source.Materials.ItemByKey(Rohling.MaterialKey)
                Return xMaterial.Dimension

            End If
        End If

        Return IOptiObjects.DimensionEnum.NotInit
    End Function
    ''' <summary>
    ''' Returns Nothing without a project or with PackageId -1, which includes every call in the
    ''' Projekt layout.
    ''' </summary>
    Public Function GetCurrentPackage() As Package
        If IsOkCoProjekt And IsOkPackageId Then
            Return Me.Project.Result.Packages.ItemById(Me.PackageId)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Holds the zoom percent bound to btnZoom; its PropertyChanged drives Args_PropertyChanged.
    ''' </summary>
    Private WithEvents Args As Arguments = New Arguments
    Private WithEvents _SettingsDraw As Settings.SettingsDraw = Nothing
    ''' <summary>
    ''' Changing it reselects CurrentDrawInfos before the paint bump. The PropertyChanged it raises
    ''' is handled in UcPackagesDetail_PropertyChanged, which reselects again and sets IsPending.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property SettingsDraw As Settings.SettingsDraw
        Get
            Return Me._SettingsDraw

        End Get
        Set(value As Settings.SettingsDraw)

            If Me._SettingsDraw Is value Then Return

            ' Stores what Clone returns, not value itself. Because the Is check above compares
            ' against that stored result, passing the same object again reruns the setter unless
            ' Clone returns that same object.
            Me._SettingsDraw = If(value Is Nothing, Nothing, value.Clone)
            SetCurrentDrawInfos()
            CurrentPaintState += 1
            OnPropertyChanged("SettingsDraw")

        End Set
    End Property
    Private WithEvents RI_Zoom As RepositoryItemZoomTrackBar

    Public Event _Saving(Sender As UcPackagesDetail, ByRef Value As String)
    Public Event _Loading(Sender As UcPackagesDetail, Lst As SortedList(Of String, String))
    Public Event _Before_CreateImage(Sender As UcPackagesDetail, Akt_Draw_Args As DrawArguments)

    Private WithEvents Draw As Drawer

    ''' <summary>
    ''' Mirrors the size of scrollControl and bumps the paint state only on a real change. When
    ''' Resize and SizeChanged both fire for one resize, the second call returns early.
    ''' </summary>
    Public Property SizescrollControl() As Size
        Get
            Return mSizescrollControl
        End Get
        Set(value As Size)
            If mSizescrollControl = value Then Return

            mSizescrollControl = value

            CurrentPaintState += 1

        End Set
    End Property
    ''' <summary>
    ''' True only when a project with a result is loaded; EnableButtons and GetCurrentDimension
    ''' depend on it.
    ''' </summary>
    Public ReadOnly Property IsOkCoResult As Boolean
        Get
            Return If(IsOkCoProjekt, Project.Result IsNot Nothing, False)
        End Get
    End Property
    Private ReadOnly Property IsOkCoProjekt As Boolean
        Get
            Return Me.Project IsNot Nothing
        End Get
    End Property
    Private ReadOnly Property IsOkDrawingInfos As Boolean
        Get
            Return SettingsDraw IsNot Nothing
        End Get
    End Property

    Private ReadOnly Property IsOkCurrentDrawingInfos As Boolean
        Get
            Return CurrentDrawInfos IsNot Nothing
        End Get
    End Property
    Private ReadOnly Property IsOkCoResultUndDrawingInfo As Boolean
        Get
            Return IsOkCoResult And IsOkDrawingInfos
        End Get
    End Property

    ''' <summary>
    ''' Init_1x runs once, on the first handle creation at runtime.
    ''' </summary>
    Private Sub UcPackagesDetail_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
        Init_1x()
    End Sub

    Private Sub UcPackagesDetail_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        ' Binds btnZoom to Args.Zoom, so moving the track bar changes Zoom, and
        ' Args_PropertyChanged then requests a redraw.
        FktBarItems.BindBarEditItemToDataSource(btnZoom, Args, "Zoom")
    End Sub
    Friend Sub Init_1x()

        PicImage.Location = New Point(0, 0)
        BarStatus.Visible = False
        Me.scrollControl.Location = New Point(0, 0)

        FktRadioGroup.Enum_Values_Auf_Items(Of galdaTix.EN.MeasureTyp)(rpiMeasureTyp)

        FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.SortModePackagesEnum)(rpiSortMode_Packages)


        FktRpiLookUp.Fill_Enum(rpiAnsicht, GetType(galdaTix.EN.Ansicht), TextEditStyles.HideTextEditor, DorraLor.En.TypEnumInLookUp.Standard)

        RI_Zoom = DirectCast(btnZoom.Edit, RepositoryItemZoomTrackBar)

        ' Bar items with no meaning for the Projekt layout are hidden there. In the package
        ' layout, the packages sort order (BsiSortierfolge) is hidden instead.
        If Me.Ansicht_Layout = galdaTix.EN.Layout.Projekt Then
            Btn_MeasWie.Visibility = BarItemVisibility.Never
            Show_Measurement.Visibility = BarItemVisibility.Never
            Show_PartList_on_TopRight.Visibility = BarItemVisibility.Never
            Show_Schnittlinien.Visibility = BarItemVisibility.Never
            MnuRecalc_Snips.Visibility = BarItemVisibility.Never

            FktBars.Visiblen(False, Show_Holes, Show_Protectors, Show_TrimBlancs, Show_TrimCuts)

        Else
            BsiSortierfolge.Visibility = BarItemVisibility.Never

        End If

        ' The Drawer must exist before DO_Create_Image calls Draw.DO_Draw.
        Draw = New Drawer

        SetText_Scale()

        EnableButtons()

        ' Set only after the lookups, the Drawer and the buttons are ready. DoRefreshReal and
        ' DO_Create_Image return early while it is False.
        IsInited = True

        AnpassenVersion()

        ' Requests the first refresh now that drawing is possible.
        IsPending = True

    End Sub

    Private IsInited As Boolean = False
    ''' <summary>
    ''' Binds each bar item in bm_Main whose Name equals a public DrawInfos property to that
    ''' property on CurrentDrawInfos, updating on every property change. For example, the bar item
    ''' Ansicht is bound to DrawInfos.Ansicht. Bar items of other types are skipped. The returned
    ''' list holds the bindings that were created.
    ''' </summary>
    Private Function DoBindCurrentDrawInfos() As List(Of Binding)
        Dim Lst As List(Of Binding) = New List(Of Binding)

        Const _DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged

        Dim lstPropertyInfos As List(Of System.Reflection.PropertyInfo) = FktClasses.GetProperties_ALL(GetType(DrawInfos), System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public, False)
        Dim sPropertyNames As DorraLor.Lists.PropertyInfosDic = New DorraLor.Lists.PropertyInfosDic(lstPropertyInfos)

        For Each I As BarItem In bm_Main.Items
            If sPropertyNames.ContainsKey(I.Name) Then

                Dim PropertyNameDx As String = ""
                Dim ItemType As Type = I.GetType
                ' Select Case True takes the first case whose type test succeeds; items matching
                ' neither case leave PropertyNameDx empty and are not bound.
                Select Case True
                    Case GetType(BarEditItem).IsAssignableFrom(ItemType) : PropertyNameDx = "EditValue"
                    Case GetType(BarCheckItem).IsAssignableFrom(ItemType) : PropertyNameDx = "BindableChecked"
                End Select

                If PropertyNameDx <> "" Then
                    ' Hier mehrfache Bindings verhindern
                    DorraLor.WinForms.FktDataBinding.Remove_Bindings_fuer_PropertyName(I, PropertyNameDx)


                    ' I.Name is the DrawInfos property name, so renaming a bar item or a property
                    ' silently breaks the binding.
                    Dim Bind = DorraLor.WinForms.FktDataBinding.Bind_Object_To_DataSource(I, PropertyNameDx, CurrentDrawInfos, I.Name, _DataSourceUpdateMode, "")

                    If Bind IsNot Nothing Then Lst.Add(Bind)
                End If
            End If
        Next

        Return Lst
    End Function
    ''' <summary>
    ''' Anpassungen einer Neuerung
    ''' </summary>
    Private Sub AnpassenVersion()

    End Sub
    ''' <summary>
    ''' Without a loaded result and SettingsDraw, or in the package layout without a package id, it
    ''' clears and hides the picture. Otherwise it redraws at the current zoom.
    ''' </summary>
    Protected Overrides Sub DoRefreshReal()

        If Me.DesignMode Then Return
        If Not IsInited Then
            Debug.WriteLine("AM_IsInit: False")
            Return
        End If

        MyBase.DoRefreshReal()

        ' The Projekt layout draws without a package; the package layout also needs PackageId
        ' above -1.
        Dim NeuPaint As Boolean = IsOkCoResultUndDrawingInfo
        If Ansicht_Layout = galdaTix.EN.Layout.Hoehe Then
            NeuPaint = NeuPaint And IsOkPackageId
        End If

        If NeuPaint = False Then

            PicImage.Image = Nothing
            PicImage.Visible = False
            EnableButtons()
            Return

        End If


        Try
            PicImage.Location = New Point(0, 0)

            SetText_Scale()

            ' The picture is the scroll area scaled by the zoom percent, e.g. a 400x300 area at
            ' zoom 150 gives a 600x450 picture. The bitmap is 3 pixels smaller each way, so
            ' 597x447.
            Dim aSize = Me.scrollControl.Size
            Dim PrxZoom As Double = CDbl(Args.Zoom) / 100
            Dim newSize = New SizeF(CSng(aSize.Width * PrxZoom), CSng(aSize.Height * PrxZoom))

            PicImage.Size = newSize.ToSize

            Dim ImageSize = New Size(PicImage.Size.Width - 3, PicImage.Size.Height - 3)

            Dim bitmap As Bitmap = Me.DO_Create_Image(ImageSize)

            ' The old image is disposed only after the new one is assigned and only when it is a
            ' different object, so the picture never shows a disposed image.
            Dim oldImage As Image = PicImage.Image
            PicImage.Image = bitmap ' Überträgt das Image in das Pic (Falls das Grafik Fehler gefeuert hat !) 
            If oldImage IsNot Nothing AndAlso oldImage IsNot bitmap Then oldImage.Dispose()

            lbl_Zoom.Caption = Args.Zoom & "%"

            ' Each redraw starts scrolled to the top left corner.
            scrollControl.VerticalScroll.Value = 0
            scrollControl.HorizontalScroll.Value = 0
        Catch ex As Exception
            ' Errors are shown to the user; the picture is still made visible and the buttons
            ' updated below.
            MsgDxEx(Me, ex, ShowDetails.Yes)
        End Try
        PicImage.Visible = True
        EnableButtons()

    End Sub

    ''' <summary>
    ''' Returns Nothing in design mode, before Init_1x, for sizes under 2 pixels, or without result,
    ''' SettingsDraw and CurrentDrawInfos. If only the painting fails, it returns the bitmap as far
    ''' as it was drawn.
    ''' </summary>
    Private Function DO_Create_Image(ImageSize As Size) As Bitmap
        Dim bitmap As Bitmap = Nothing

        If Me.DesignMode Then Return bitmap
        If IsInited = False Then Return bitmap
        If ImageSize.Width < 2 Then Return bitmap
        If ImageSize.Height < 2 Then Return bitmap

        If IsOkCoResultUndDrawingInfo = False Then Return bitmap
        If IsOkCurrentDrawingInfos = False Then Return bitmap

        ' Read once, so the whole drawing uses one package id.
        Dim VorhandenePackageId As Integer = Me.PackageId


        Try

            Dim Args = New DrawArguments

            With Args
                .Ersetzlisten = galdaTix.GlobalSettings.Ersetzlisten
                .Appearances = Me.SettingsDraw.Appearances.Clone()
                .Ersetzlisten.Init_Standard_Formate(.Appearances)


                .DrawInfos = Me.CurrentDrawInfos

                .Layout = Ansicht_Layout
                ' Drawing and sorting work on the object returned by CloneDeepOfT, not on Project
                ' itself.
                Dim KopieProject As RensaBex.OptiObjects.Project = Project.CloneDeepOfT(Of RensaBex.OptiObjects.Project)()

                Dim Sortierung_Old As RensaBex.Helpers.CSortMode_Packages = Nothing
                ' Only the Projekt layout sorts the packages, using the sort mode chosen in
                ' DrawInfos.
                If Ansicht_Layout = galdaTix.EN.Layout.Projekt Then
                    Sortierung_Old = New RensaBex.Helpers.CSortMode_Packages
                    Sortierung_Old.Add(.DrawInfos.SortMode_Packages)
                    KopieProject.Result.Sort_Packages(KopieProject.Source, .DrawInfos.SortMode_Packages)
                End If
                .DrawObjekt.Init(KopieProject, VorhandenePackageId)

                ' Handlers receive the filled DrawArguments before the graphics and bounds are
                ' set, and may change it before drawing.
                RaiseEvent _Before_CreateImage(Me, Args)

                Dim BlancAbstand = 0

                Dim Bitmap1 = New Bitmap(ImageSize.Width - BlancAbstand, ImageSize.Height - BlancAbstand)

                Try
                    Using Grafik = System.Drawing.Graphics.FromImage(Bitmap1)

                        Units.GraphicsDpi.SetGraphicsDpi(Grafik)

                        .Graphics = Grafik

                        Dim PixelBounds = New RectangleF(0, 0, Bitmap1.Size.Width, Bitmap1.Size.Height)

                        ' The drawing area is given to the Drawer in millimetres, converted from
                        ' the bitmap's pixel bounds.
                        .Bounds_MM = Units.GraphicsUnitConverter.PixelToMM(PixelBounds)

                        Grafik.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

                        Dim DrawObjects = Draw.DO_Draw(Args)
                        DrawObjects.To_Graphics(Grafik)
                        Grafik.Dispose()
                    End Using
                Catch ex As Exception
                    MsgDxEx(Me, ex, ShowDetails.Yes)
                End Try

                ' Reached even when the painting above failed, so a partly drawn bitmap is
                ' returned.
                bitmap = Bitmap1

            End With
        Catch ex As Exception
            ' Errors while preparing the arguments land here, and the function then returns
            ' Nothing.
            MsgDxEx(Me, ex, ShowDetails.Yes)
        End Try

        Return bitmap
    End Function

    ''' <summary>
    ''' Most view buttons need a result and SettingsDraw. Show_Mirrored and BsiScale also need
    ''' DimensionMulti to be Multi_2.
    ''' </summary>
    Private Sub EnableButtons()
        Dim Enable = IsOkCoResult And IsOkDrawingInfos

        FktBars.Enablen(Enable, MnuFullScreen, MnuSaveToImage, Show_Measurement, Show_Schnittlinien, Show_PackageHeader, Show_Holes,
                        Show_Rests, Show_BackColors, Show_Texts_in_Cuts_and_Rests, IstLiegend, IstStehend, Show_PartList_on_TopRight,
                        MnuProperties_Bleeds, Show_Protectors, Show_TrimBlancs, MnuRecalc_Snips, MnuRefresh_Image, Ansicht)

        ' Shown only with an image: DoRefreshReal hides it when there is no package to draw, and
        ' showing it again here would start the next refresh through PicImage_VisibleChanged.
        PicImage.Visible = Enable AndAlso PicImage.Image IsNot Nothing

        If Enable Then
            Enable = (Me.Project.Result.DimensionMulti = IOptiObjects.DimensionMultiEnum.Multi_2)
        End If

        FktBars.Enablen(Enable, Me.Show_Mirrored, Me.BsiScale)
    End Sub
    ''' <summary>
    ''' Resize and SizeChanged both feed SizescrollControl, which ignores the repeat.
    ''' </summary>
    Private Sub Ban_Grafik_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles scrollControl.Resize
        Me.SizescrollControl = scrollControl.Size
    End Sub

    Private Sub Pan_Grafik_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles scrollControl.SizeChanged
        Me.SizescrollControl = scrollControl.Size
    End Sub

    ''' <summary>
    ''' Resets the zoom to 100 percent; the change redraws through Args_PropertyChanged.
    ''' </summary>
    Private Sub BtnEinpassen_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles MnuFit.ItemClick
        Me.Args.Zoom = 100
    End Sub

#Region "Save Image"

    Private Sub Btn_Save_Bild_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles MnuSaveToImage.ItemClick
        Me.TrySub(AddressOf Me.DO_Save_As_Image, True, Nothing)
    End Sub

    ''' <summary>
    ''' Forces a redraw even when nothing has changed.
    ''' </summary>
    Private Sub Btn_Refresh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles MnuRefresh_Image.ItemClick
        CurrentPaintState += 1
    End Sub

    ''' <summary>
    ''' Making the picture visible after Init_1x requests a refresh, so a picture hidden while no
    ''' data was available is drawn once it reappears.
    ''' </summary>
    Private Sub PicImage_VisibleChanged(sender As Object, e As EventArgs) Handles PicImage.VisibleChanged

        If Me.DesignMode Then Return
        If Not IsInited Then Return

        If PicImage.Visible = True Then
            IsPending = True

        End If
    End Sub

    ''' <summary>
    ''' A new project may change DimensionMulti, and therefore which DrawInfos applies and which
    ''' buttons are enabled.
    ''' </summary>
    Private Sub UcPackagesDetail_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Me.PropertyChanged
        Select Case e.PropertyName
            Case NameOf(Project)
                SetCurrentDrawInfos()
                EnableButtons()

            Case NameOf(PackageId)
                IsPending = True

            Case NameOf(SettingsDraw)
                SetCurrentDrawInfos()
                IsPending = True
        End Select

    End Sub
    ''' <summary>
    ''' Every DrawInfos change, including those made through the bound bar items, triggers a redraw.
    ''' A change of Ansicht also swaps the mirrored glyph.
    ''' </summary>
    Private Sub _CurrentDrawInfos_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles _CurrentDrawInfos.PropertyChanged
        If e.PropertyName = "Ansicht" Then SetAnsichtIstMirrored()
        CurrentPaintState += 1
    End Sub

    Private Sub DO_Save_As_Image()

    End Sub
#End Region
    ''' <summary>
    ''' Up lowers Scale_X and Down raises it, kept between 1 and 100; Glyph resets it to 1. For
    ''' example, at Scale_X 5, Up gives 4, and the caption reads "Scale 1:4". Scale_Y is always
    ''' reset to 1.
    ''' </summary>
    Private Sub RPI_Breite1Zu_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles RPI_Breite1Zu.ButtonClick
        Me.IsInited = False

        Dim NewVal = Me.CurrentDrawInfos.Scale_X
        Select Case e.Button.Kind
            Case ButtonPredefines.Up : NewVal = Math.Max(1, NewVal - 1)
            Case ButtonPredefines.Down : NewVal = Math.Min(100, NewVal + 1)
            Case ButtonPredefines.Glyph : NewVal = 1
        End Select
        ' IsInited is True again before the two assignments, so the redraws they cause are not
        ' blocked.
        Me.IsInited = True

        Me.CurrentDrawInfos.Scale_X = NewVal
        Me.CurrentDrawInfos.Scale_Y = 1
    End Sub
    ''' <summary>
    ''' Shows Scale_Y before Scale_X, e.g. "Scale 1:4", or "-" without DrawInfos.
    ''' </summary>
    Private Sub SetText_Scale()
        Dim NewCaption = "-"
        Dim aDrawInfos = Me.CurrentDrawInfos
        If aDrawInfos IsNot Nothing Then
            NewCaption = "Scale " & aDrawInfos.Scale_Y & ":" & aDrawInfos.Scale_X
        End If
        BsiScale.Caption = NewCaption
    End Sub
    ''' <summary>
    ''' Only Hoch and Quer have a mirrored glyph; other views keep the current one.
    ''' </summary>
    Private Sub SetAnsichtIstMirrored()
        Dim aDrawInfos = Me.CurrentDrawInfos
        If aDrawInfos IsNot Nothing Then
            Select Case aDrawInfos.Ansicht
                Case galdaTix.EN.Ansicht.Hoch : Show_Mirrored.Glyph = My.Resources.HochMirror
                Case galdaTix.EN.Ansicht.Quer : Show_Mirrored.Glyph = My.Resources.QuerMirror
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Keeps the picture at (0,0). Location &lt;&gt; Nothing compares with Point.Empty, so
    ''' resetting the location fires this handler once more, and that call does nothing.
    ''' </summary>
    Private Sub PicImage_LocationChanged(sender As Object, e As EventArgs) Handles PicImage.LocationChanged
        If PicImage.Location <> Nothing Then PicImage.Location = Nothing

    End Sub

    ''' <summary>
    ''' Zoom is the only property of Arguments, so every change here is a zoom change.
    ''' </summary>
    Private Sub Args_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Args.PropertyChanged
        ' Wenn ich jetzt einen neuen Zoom einstelle muss ich neu zeichnen
        CurrentPaintState += 1

    End Sub
    ''' <summary>
    ''' Zoom is a percent, 100 by default; its setter goes through SetValue from
    ''' PropertyChangedBase.
    ''' </summary>
    Public Class Arguments
        Inherits DorraLor.Helpers.PropertyChangedBase
        Private _Zoom As Integer = 100

        Public Property Zoom As Integer
            Get
                Return Me._Zoom
            End Get
            Set
                SetValue(_Zoom, Value, "Zoom")
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Backing value for SizescrollControl.
    ''' </summary>
    Private mSizescrollControl As Size

End Class
End Namespace
