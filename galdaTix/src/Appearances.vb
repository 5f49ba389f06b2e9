' Holds every adjustable display setting for drawing bar layouts (Dim1, lying and standing) and
' panel layouts (Dim2), in overview and detail views, along with measurement, part-list, unit,
' factor and colour options. Field initializers create all the nested setting objects before the
' constructor body runs. Init_Standards then fills them with default text templates, fonts,
' colours and alignments, calling a private Init_ helper once per view. The templates use
' bracketed placeholders; a format can follow FMT_Limiter, as in [GA_GP!0.0].
' ExpandableObjectConverter lets a property grid open the instance, and Clone copies it through
' CloneObj.
Imports System.ComponentModel
Imports System.Drawing.Design

Imports DorraLor.Std.Std
Imports DorraLor.WinFormsFw
Imports DorraLor.FktBlob

Imports rensaBex
Imports rensaBex.Smp

Imports galdaTix.Base
Imports galdaTix.EN
Imports galdaTix.CO

Imports System.ComponentModel.DataAnnotations

<Serializable> <TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Appearances

    ' =============================
    ' == alle änderbarer Werte  ==

    'DrawAll, Übersicht, Detailansicht
    <Description("Allgmein für Übersichten Dim2")>
    Public Property Overview_Dim2 As AppearanceOverview_Dim2
        Get
            Return _Appearance_Overview_Dim2
        End Get
        Set(value As AppearanceOverview_Dim2)
            ' Plain backing-field access. Unlike UnitFormats, a Nothing assigned here is stored
            ' and later returned as is.
            _Appearance_Overview_Dim2 = value
        End Set
    End Property
    ''' <summary>
    ''' Field initializers run before the body of Sub New, so Init_Standards can write the
    ''' Overview_Dim1 and Overview_Dim2 border widths without a null check.
    ''' </summary>
    Dim _Appearance_Overview_Dim2 As New AppearanceOverview_Dim2

    <Description("Allgmein für Übersichten Dim1")>
    Public Property Overview_Dim1 As AppearanceOverview_Dim1
        Get
            Return _Appearance_Overview_Dim1
        End Get
        Set(value As AppearanceOverview_Dim1)
            _Appearance_Overview_Dim1 = value
        End Set
    End Property
    Dim _Appearance_Overview_Dim1 As New AppearanceOverview_Dim1

    <Description("Allgmein für Detail Dim1")>
    Public Property Detail_Dim1 As AppearanceDetail_Dim1
        Get
            Return _Appearance_Detail_Dim1
        End Get
        Set(value As AppearanceDetail_Dim1)
            _Appearance_Detail_Dim1 = value
        End Set
    End Property
    Dim _Appearance_Detail_Dim1 As New AppearanceDetail_Dim1

    'DrawAll, Detailansicht
    <Description("Eigenschaften für Stangen-Liegend_Übersicht")>
    Public Property Dim1_Liegend_Uebersicht As New CAppearance

    ''' <summary>
    ''' Like the other As New auto-properties, this object already exists when the constructor body
    ''' runs. Init_DIM1_Detail fills it with IstLiegend True.
    ''' </summary>
    <Description("Eigenschaften für Stangen-Liegend_Detail")>
    Public Property Dim1_Liegend_Detail As New CAppearance

    ''' <summary>
    ''' Filled by Init_DIM1_UE with IstLiegend False, so its package text uses the 8-point font and
    ''' has no [SB_NA].
    ''' </summary>
    <Description("Eigenschaften für Stangen-Stehed-Übersicht")>
    Public Property Dim1_Stehend_Uebersicht As New CAppearance

    <Description("Eigenschaften für Stangen-Stehend-Detail")>
    Public Property Dim1_Stehend_Detail As New CAppearance

    ''' <summary>
    ''' Init_TeileListe gives it the bar template, which shows a single value after L=.
    ''' </summary>
    <Description("Eigenschaften für Zuschnittlisten in der Stangen-Ansicht")>
    Public Property Dim1_PartList_on_TopRight As New AppearancePartsList

    'DrawAll, Übersicht, Detailansicht
    <Description("Eigenschaften für Darstellung der Anleimer in der Übersicht")>
    Public Property Appearance_Anleimer_Uebersicht As New AppearanceAnleimer

    ''' <summary>
    ''' Init_Standards touches neither the Anleimer nor the Anschnitt appearances, so they keep
    ''' whatever their own classes set.
    ''' </summary>
    <Description("Eigenschaften für Darstellung der Anleimer in der Detailansicht")>
    Public Property Appearance_Anleimer_Detail As New AppearanceAnleimer

    'DrawAll, Detailansicht
    <Description("Eigenschaften für Darstellung der Anschnitte in der Übersicht")>
    Public Property Appearance_Anschnitt_Uebersicht As New AppearanceAnschnitt

    <Description("Eigenschaften für Darstellung der Anschnitte in der Detailansicht")>
    Public Property Appearance_Anschnitt_Detail As New AppearanceAnschnitt

    'só wie bei Dim1*

    <Description("Eigenschaften für Platten-Übersicht")>
    Public Property Dim2_Uebersicht As New CAppearance

    ''' <summary>
    ''' Filled by Init_DIM2_Detail, which, unlike the panel overview, adds hole texts, short
    ''' alternative templates and value pairs joined by x.
    ''' </summary>
    <Description("Eigenschaften für Platten-Detail")>
    Public Property Dim2_Detail As New CAppearance

    <Description("Eigenschaften für Zuschnittlisten in der Platten-Ansicht")>
    Public Property Dim2_PartList_on_TopRight As New AppearancePartsList

    'DrawAll, Detailansicht
    <Description("Bemassungseigenschaten für Stangen (nur Detailansicht)")>
    Public Property MeasureInfos_Dim1 As New MeasureInfos

    ''' <summary>
    ''' Init_Bemassungen gives both MeasureInfos the same setting: all border sides for both
    ''' arguments.
    ''' </summary>
    <Description("Bemassungseigenschaten für Platten (nur Detailansicht)")>
    Public Property MeasureInfos_Dim2 As New MeasureInfos

    'DrawAll, Übersicht, Detailansicht
    <DefaultValue(1)>
    <Description("Schrittweite für Schriftverkleinerung in Points")>
    Property Font_Step As Integer = 1

    'DrawAll, Übersicht, Detailansicht
    <Description("Format für Längen/Fläche/Ausbeute")>
    Public Property UnitFormats As UnitFormats
        Get
            ' Created on first read, so the getter never returns Nothing, even after Nothing was
            ' assigned.
            If _UnitFormats Is Nothing Then _UnitFormats = New UnitFormats
            Return _UnitFormats
        End Get
        Set(value As UnitFormats)
            _UnitFormats = value
        End Set
    End Property
    Dim _UnitFormats As UnitFormats

    'DrawAll, Übersicht, Detailansicht
    <DefaultValue(0.000001F)>
    <Description("Faktor für Flächen zum Einheiten umrechen (z.B. qm statt qmm)")>
    Public Property Anzeige_FaktorFlaechen As Single = 0.000001F '[m]

    'DrawAll, Übersicht, Detailansicht
    <DefaultValue(1.0F)>
    <Description("Faktor für Flächen zum Einheiten umrechen (z.B. m statt mm)")>
    Public Property Anzeige_FaktorLaengen As Single = 1 '[mm]

    'DrawAll, Übersicht, Detailansicht
    <DefaultValue("!")>
    <Description("Trenner für Variable und deren Format (z.B. [SC_BRC!0.00]")>
    Public Property FMT_Limiter As String
        Get
            Return _FMT_Limiter
        End Get
        Set
            ' Only the first character is kept, so "#;" is stored as "#". An empty string passes
            ' through unchanged, and so does Nothing, because VB compares Nothing as equal to "".
            If Value <> "" Then Value = Left(Value, 1)
            _FMT_Limiter = Value
        End Set
    End Property
    ''' <summary>
    ''' The initializer supplies "!". The DefaultValue attribute above only informs designers and
    ''' serializers and does not set the value.
    ''' </summary>
    Dim _FMT_Limiter As String = "!"

    <Description("Hindergrundfarbe")>
    Public Property BackColor As Color = System.Drawing.Color.White


    ' =====================
    ' == Allgemeine Daten ==

    Sub New()
        ' Every new instance starts from the defaults written by Init_Standards.
        Init_Standards()
    End Sub
    ''' <summary>
    ''' Public, so it can be called again later. It rewrites templates, alignments and border widths
    ''' on whatever objects the properties currently hold, and leaves settings such as UnitFormats,
    ''' Font_Step or BackColor untouched.
    ''' </summary>
    Sub Init_Standards()


        'Eigenschaften für Platten
        Init_DIM2_Ue(Dim2_Uebersicht, True)

        'Eigenschaften für Stangen-Liegend
        Init_DIM1_UE(Dim1_Liegend_Uebersicht, True)
        ' IstLiegend False selects the standing branch of Init_DIM1_UE.
        Init_DIM1_UE(Dim1_Stehend_Uebersicht, False)
        Init_DIM2_Detail(Dim2_Detail, True)


        'Eigenschaften für Stangen-Stehed
        Init_DIM1_Detail(Dim1_Stehend_Detail, False)
        ' Lying bars get cut-line labels aligned TopLeft; standing bars, from the line above, get
        ' BottomLeft.
        Init_DIM1_Detail(Dim1_Liegend_Detail, True)

        'Bemassungen initialisieren
        Init_Bemassungen()

        'Rahmen
        Overview_Dim1.Border_Total.Width_Px = 0
        Overview_Dim1.Border_for_every_Package.Width_Px = 0
        Overview_Dim2.Border_for_every_Package.Width_Px = 1

        'Tabelle-Zuschnittlisten initialisieren
        Init_TeileListe(Dim1_PartList_on_TopRight, True)
        ' The second argument picks the template: True for bars, False for panels.
        Init_TeileListe(Dim2_PartList_on_TopRight, False)

    End Sub

    ''' <summary>
    ''' Each Text.Init call passes a full template, then a shorter alternative, then the font,
    ''' alignment and text colour. Package text uses the grey frame colour from mCO.
    ''' </summary>
    Private Sub Init_DIM2_Detail(App As CAppearance, IstLiegend As Boolean)
        'Eigenschaften für Platten

        'Farben / Schriftarten

        Dim Font As New OptiFont With {
            .Text_Start_Hoehe_Points = 9
        }

        'RoZu - Parameter
        With App
            ' The part after the limiter is the format: here 0.0, where the panel overview uses 0.
            .Package.Text.Init("[PM_CO]xPM [PM_ID], [GA_GP!0.0]%, [SB_NA]", "[PM_CO]xPM [PM_ID]", Font, ContentAlignment.MiddleCenter, mCO.Color_GrauRahmen)
            .Cuts.Text.Init("[SC_NA][$][SC_HOC]x[SC_BRC][RPO_R]", "[SC_BRC][$][SC_HOC]", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
            .Rests.Text.Init("R [RE_NrPg][$][RE_BR]x[RE_HO]", "[RE_BR][$][RE_HO]", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
            .Hole.Text.Init("H [HO_ID][$][HO_BR]x[HO_HO]", "[HO_BR][$][HO_HO]", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)


            'Schnittlinien
            Font = New OptiFont With {
                .Text_Start_Hoehe_Points = 8
            }
            ' Font now points to a new 8-point instance. The 9-point instance already passed to
            ' the earlier Init calls stays as it was, even if those calls kept a reference to it.
            .Cuttinglines.Text.Init("[GS_NrPg]", "", Font, ContentAlignment.BottomLeft, System.Drawing.Color.Red)
            ' Panel cut-line labels are aligned BottomLeft for both alignment arguments, whatever
            ' IstLiegend is.
            .Cuttinglines.Init_Align(ContentAlignment.BottomLeft, ContentAlignment.BottomLeft)
        End With
    End Sub

    Private Sub Init_Bemassungen()
        MeasureInfos_Dim1.Init_Visible(ToolStripStatusLabelBorderSides.All, ToolStripStatusLabelBorderSides.All)
        MeasureInfos_Dim2.Init_Visible(ToolStripStatusLabelBorderSides.All, ToolStripStatusLabelBorderSides.All)
    End Sub

    ''' <summary>
    ''' The overview sets shorter templates: cuts and rests show a single placeholder with an empty
    ''' alternative, and no hole text is set.
    ''' </summary>
    Private Sub Init_DIM2_Ue(App As CAppearance, IstLiegend As Boolean)
        'Eigenschaften für Platten

        'Farben / Schriftarten

        Dim Font As New OptiFont With {
            .Text_Start_Hoehe_Points = 9
        }

        'RoZu - Parameter
        With App
            .Package.Text.Init("[PM_CO]xPM[PM_ID], [GA_GP!0]%, [SB_NA]", "[PM_CO]xPM [PM_ID]", Font, ContentAlignment.MiddleCenter, mCO.Color_GrauRahmen)
            .Cuts.Text.Init("[SC_NA]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
            .Rests.Text.Init("R [RE_NrPg]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)

            'Schnittlinien
            Font = New OptiFont With {
                .Text_Start_Hoehe_Points = 8
            }
            .Cuttinglines.Text.Init("[GS_NrPg]", "", Font, ContentAlignment.BottomLeft, System.Drawing.Color.Red)
            .Cuttinglines.Init_Align(ContentAlignment.BottomLeft, ContentAlignment.BottomLeft)

        End With
    End Sub
    ''' <summary>
    ''' The bar templates carry a single value per cut, rest or hole ([SC_HOC], [RE_HO], [HO_HO]),
    ''' where the panel templates show pairs.
    ''' </summary>
    Private Sub Init_DIM1_Detail(App As CAppearance, IstLiegend As Boolean)
        'Eigenschaften für Stangen

        'Farben / Schriftarten

        'RoZu - Parameter
        Dim Font As New OptiFont With {
            .Text_Start_Hoehe_Points = 9
        }

        With App
            .Package.Text.Init("[PM_CO]xPM [PM_ID] ([GA_GP!0]%), [SB_NA]", "[PM_CO]xPM [PM_ID]", Font, ContentAlignment.MiddleCenter, mCO.Color_GrauRahmen)

            .Cuts.Text.Init("[SC_NA][$][SC_HOC]", "[SC_HOC]", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
            .Rests.Text.Init("R [RE_NrPg][$][RE_HO]", "[RE_HO]", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
            .Hole.Text.Init("H [HO_ID][$][HO_HO]", "[HO_HO]", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)

            'Schnittlinien
            Font = New OptiFont With {
                .Text_Start_Hoehe_Points = 8
            }
            .Cuttinglines.Text.Init("[GS_NrPg]", "", Font, ContentAlignment.BottomLeft, System.Drawing.Color.Red)
            ' The Text.Init above aligns the label BottomLeft in both cases, and Init_Align then
            ' overrides the placement per orientation.
            If IstLiegend Then
                .Cuttinglines.Init_Align(ContentAlignment.TopLeft, ContentAlignment.TopLeft)
            Else
                .Cuttinglines.Init_Align(ContentAlignment.BottomLeft, ContentAlignment.BottomLeft)
            End If

        End With
    End Sub
    ''' <summary>
    ''' The font order differs per branch. When lying, cut lines get 8 points and everything after
    ''' gets 9. When standing, package and cut lines get 8 and the rest 9. Both branches align cut
    ''' lines TopLeft, unlike the standing detail view, and every alternative template is empty.
    ''' </summary>
    Private Sub Init_DIM1_UE(App As CAppearance, IstLiegend As Boolean)

        'RoZu - Parameter
        Dim Font As New OptiFont With {
            .Text_Start_Hoehe_Points = 8
        }

        With App
            'Schnittlinien
            If IstLiegend Then
                .Cuttinglines.Text.Init("[GS_NrPg]", "", Font, ContentAlignment.BottomLeft, System.Drawing.Color.Red)
                .Cuttinglines.Init_Align(ContentAlignment.TopLeft, ContentAlignment.TopLeft)

                Font = New OptiFont With {
                    .Text_Start_Hoehe_Points = 9
                }
                .Package.Text.Init("[PM_CO]xPM [PM_ID] ([GA_GP!0]%), [SB_NA]", "", Font, ContentAlignment.MiddleCenter, mCO.Color_GrauRahmen)

                .Cuts.Text.Init("[SC_NA][$][SC_HOC]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
                .Rests.Text.Init("R [RE_NrPg][$][RE_HO]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
                .Hole.Text.Init("H [HO_ID][$][HO_HO]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
            Else
                ' The standing package text drops [SB_NA] and joins ID and percentage with [$]
                ' instead of parentheses.
                .Package.Text.Init("[PM_CO]xPM [PM_ID][$][GA_GP!0]%", "", Font, ContentAlignment.MiddleCenter, mCO.Color_GrauRahmen)

                .Cuttinglines.Text.Init("[GS_NrPg]", "", Font, ContentAlignment.BottomLeft, System.Drawing.Color.Red)
                .Cuttinglines.Init_Align(ContentAlignment.TopLeft, ContentAlignment.TopLeft)

                Font = New OptiFont With {
                    .Text_Start_Hoehe_Points = 9
                }
                .Cuts.Text.Init("[SC_NA][$][SC_HOC]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
                .Rests.Text.Init("R [RE_NrPg][$][RE_HO]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
                .Hole.Text.Init("H [HO_ID][$][HO_HO]", "", Font, ContentAlignment.MiddleCenter, System.Drawing.Color.Black)
            End If
        End With
    End Sub


    ''' <summary>
    ''' Bar lists show one value after L=, and panel lists show two values joined by x.
    ''' </summary>
    Private Sub Init_TeileListe(App As AppearancePartsList, Dim1 As Boolean)

        'Teileliste der Zusschnitte

        If Dim1 Then
            App.Text_Masked = "[RC_CO]x[SC_NA] (L=[SC_HOC])"
        Else
            App.Text_Masked = "[RC_CO]x[SC_NA] ([SC_BRC]x[SC_HOC])"
        End If
    End Sub

    Function Clone() As Appearances
        ' CType throws InvalidCastException if CloneObj returns something other than an
        ' Appearances; a Nothing result comes back as Nothing.
        Return CType(CloneObj(Me), Appearances)
    End Function

    Public Overrides Function ToString() As String
        ' Returning "" makes the collapsed row in a property grid show an empty value instead of
        ' the type name.
        Return ""
    End Function


End Class
