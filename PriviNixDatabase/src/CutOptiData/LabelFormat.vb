' Defines a persisted label-sheet format, mapped to tbLabelFormat: page size, four page margins,
' how many labels go across and down, and the resulting label width and height. The label size is
' never edited directly. DO_Calc_ETK_Size derives it, and it runs both after the defaults are set
' in AfterConstruction and from the Changed handler whenever a page, margin or count property
' changes. The *_mm10 properties give the same sizes in tenths of a millimetre. Through the
' LabelFormat_LabelReportColl association each format owns a collection of LabelReport records
' that point back to it. The image and lookup interface methods let the UI show an icon and pick a
' format by its name.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Drawing
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DorraLor.Attr.Daten
Imports DorraLor
Imports DorraLor.Attributes
Imports DorraLor.Xpo

Namespace CutOptiData
''' <summary>
''' Puts the class in the "Basisdaten" group and maps it to table tbLabelFormat.
''' </summary>
<BasisData(GroupName:="Basisdaten", SortInfoInGroup:="a1")> _
<Description("Etiketten-Formate")> _
<Persistent("tbLabelFormat")> _
Public Class LabelFormat
  Inherits RsXPObjectId
  Implements DorraLor.Interfaces.IHasRepositoryItem
  Implements DorraLor.Interfaces.IImages

#Region "autogen LabelFormat"

  ''' <summary>
  ''' Converts the 16-pixel icon to a bitmap; Get_Image32 does the same at 32 pixels.
  ''' </summary>
  Public Function Get_Image16() As System.Drawing.Image Implements DorraLor.Interfaces.IImages.Get_Image16
    Return Get_Icon(16).ToBitmap
  End Function

  Public Function Get_Image32() As System.Drawing.Image Implements DorraLor.Interfaces.IImages.Get_Image32
    Return Get_Icon(32).ToBitmap
  End Function

  ''' <summary>
  ''' Scales the shared LabelIco resource to the requested size; LabelReport uses the same resource.
  ''' </summary>
  Public Function Get_Icon(ByVal Size As Integer) As System.Drawing.Icon Implements DorraLor.Interfaces.IImages.Get_Icon
    Return FktIcons.GetIconWithSize(My.Resources.LabelIco, Size)
  End Function

  ''' <summary>
  ''' Builds the lookup editor description for fields that reference a format. The editor displays
  ''' Caption, which is the format name, and uses the object itself ("This") as the value. It has a
  ''' single lookup column bound to the Caption property.
  ''' </summary>
  Public Function GetRepositoryItemAttribute() As RepositoryItemAttribute _
  Implements DorraLor.Interfaces.IHasRepositoryItem.GetRepositoryItemAttribute
    Dim mType As Type = [GetType]()
    Dim Res As New RepositoryItemLookUpInstanzXpo(mType)
    Res.LookUpInfos.DisplayMember = "Caption"
    Res.LookUpInfos.ValueMember = "This"
    Res.LookUpInfos.LookUpFelder.Add(mType.GetProperty("Caption"), 100)
    Res.GetDataSourceMode = RepositoryItemAttribute.GetDataSourceModeEnum.Create_by_Attribute
    Return Res
  End Function
#End Region

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal session As Session)
    MyBase.New(session)
  End Sub

  Protected Sub New(ByVal session As Session, ByVal classInfo As XPClassInfo)
    MyBase.New(session, classInfo)
  End Sub
#Region "autogen LabelFormat"


  ''' <summary>
  ''' One end of the association; LabelReport.LabelFormat carries the same association name, and XPO
  ''' pairs the two ends by that name, so renaming one end breaks the link.
  ''' </summary>
  <DevExpress.Xpo.Association("LabelFormat_LabelReportColl")> _
  Public ReadOnly Property LabelReportColl() As XPCollection(Of LabelReport)
    Get
      Return GetCollection(Of LabelReport)("LabelReportColl", True)
    End Get
  End Property

  ''' <summary>
  ''' Sets defaults for a new format: no margins, 3 across by 7 down, on a 210 × 297 mm page. It
  ''' then computes the label size explicitly so the result reflects all defaults together. With
  ''' these values each label is 210/3 = 70 mm wide and 297/7 ≈ 42.43 mm high.
  ''' </summary>
  Public Overrides Sub AfterConstruction()
    Border_Left_mm = 0
    Border_Top_mm = 0
    Border_Right_mm = 0
    Border_Bottom_mm = 0
    Count_Hor = 3
    Count_Ver = 7
    ' Height and width are given in centimetres times 10, i.e. 297 mm and 210 mm, an A4 portrait
    ' page.
    Page_Height_mm = 29.7 * 10
    Page_Width_mm = 21 * 10
    ModeColumnLayout = En.ModeColumnLayoutEnum.AcrossThenDown
    DO_Calc_ETK_Size()
  End Sub

  Private _LabelFormatName As String
  <Display(Name:="Name", ShortName:="", Description:="Name des Etikettes")> _
    <ColumnInfo()> _
  Public Property LabelFormatName() As String
    Get
      Return _LabelFormatName
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("LabelFormatName", _LabelFormatName, Value)
    End Set
  End Property


  Private _Use As Boolean
  <Display(Name:="nutzen", ShortName:="nu", Description:="diesen Datensatz nutzen")> _
  <ColumnInfo()> _
  <EditorInfoAttribute(ShowLayoutItemText:=False)> _
  Public Property Use() As Boolean
    Get
      Return _Use
    End Get
    Set(ByVal Value As Boolean)
      SetPropertyValue("Use", _Use, Value)
    End Set
  End Property

  Private _Page_Width_mm As Double
  <Display(Name:="Breite Seite", ShortName:="Breite\nSeite", Description:="die Breite der Seite im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
  Public Property Page_Width_mm() As Double
    Get
      Return _Page_Width_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Page_Width_mm", _Page_Width_mm, Value)
    End Set
  End Property

  Private _Page_Height_mm As Double
  <Display(Name:="Höhe Seite", ShortName:="Höhe\nSeite", Description:="die Höhe der Seite im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
  Public Property Page_Height_mm() As Double
    Get
      Return _Page_Height_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Page_Height_mm", _Page_Height_mm, Value)
    End Set
  End Property

  Private _Count_Hor As Integer
  <Range(1, 20)> _
  <Display(Name:="Anzahl horizontal", ShortName:="Anz\nhor", Description:="die Anzahl der Etiketten nebeneinander")> _
    <ColumnInfo()> _
    <Format(ShowSpinEditButtonNumeric:=True)> _
  Public Property Count_Hor() As Integer
    Get
      Return _Count_Hor
    End Get
    Set(ByVal Value As Integer)
      ' The value passes through CheckMinMax with the bounds 1 and 20, matching the Range
      ' attribute, before it is stored.
      DorraLor.FktZahlen.CheckMinMax(Value, 1, 20)
      SetPropertyValue("Count_Hor", _Count_Hor, Value)
    End Set
  End Property

  Private _Count_Ver As Integer
  <Range(1, 20)> _
  <Display(Name:="Anzahl vertikal", ShortName:="Anz\nver", Description:="die Anzahl der Etiketten untereinander")> _
    <ColumnInfo()> _
    <Format(ShowSpinEditButtonNumeric:=True)> _
  Public Property Count_Ver() As Integer
    Get
      Return _Count_Ver
    End Get
    Set(ByVal Value As Integer)
      DorraLor.FktZahlen.CheckMinMax(Value, 1, 20)
      SetPropertyValue("Count_Ver", _Count_Ver, Value)
    End Set
  End Property

  Private _Label_Width_mm As Double
  <Display(Name:="Breite Etikett", ShortName:="Breite\nEtikett", Description:="die Breite eines Etiketts im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
    <[ReadOnly](True)> _
  Public Property Label_Width_mm() As Double
    Get
      Return _Label_Width_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Label_Width_mm", _Label_Width_mm, Value)
    End Set
  End Property

  Private _Label_Height_mm As Double
  <Display(Name:="Höhe Etikett", ShortName:="Höhe\nEtikett", Description:="die Höhe eines Etiketts im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
    <[ReadOnly](True)> _
  Public Property Label_Height_mm() As Double
    Get
      Return _Label_Height_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Label_Height_mm", _Label_Height_mm, Value)
    End Set
  End Property

  Private _Border_Left_mm As Double
  <Display(Name:="Seitenrand links", ShortName:="Rand\nlinks", Description:="der linke Rand des Blattes im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
  Public Property Border_Left_mm() As Double
    Get
      Return _Border_Left_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Border_Left_mm", _Border_Left_mm, Value)
    End Set
  End Property

  Private _Border_Top_mm As Double
  <Display(Name:="Seitenrand oben", ShortName:="Rand\noben", Description:="der obere Rand des Blattes im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
  Public Property Border_Top_mm() As Double
    Get
      Return _Border_Top_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Border_Top_mm", _Border_Top_mm, Value)
    End Set
  End Property

  Private _Border_Right_mm As Double
  <Display(Name:="Seitenrand rechts", ShortName:="Rand\nrechts", Description:="der rechte Rand des Blattes im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
  Public Property Border_Right_mm() As Double
    Get
      Return _Border_Right_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Border_Right_mm", _Border_Right_mm, Value)
    End Set
  End Property
  Private _Border_Bottom_mm As Double
  <Display(Name:="Seitenrand unten", ShortName:="Rand\nunten", Description:="der untere Rand des Blattes im mm")> _
  <Format(DisplayFormat:="n1")> _
    <ColumnInfo()> _
  Public Property Border_Bottom_mm() As Double
    Get
      Return _Border_Bottom_mm
    End Get
    Set(ByVal Value As Double)
      SetPropertyValue("Border_Bottom_mm", _Border_Bottom_mm, Value)
    End Set
  End Property
  Private _Info As String
  <Display(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz")> _
    <ColumnInfo()> _
  <StringLength(35000)> _
  Public Property Info() As String
    Get
      Return _Info
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Info", _Info, Value)
    End Set
  End Property

  Private _InfoKurz As String
  <Display(Name:="Info", ShortName:="Info", Description:="eine kurze Info zu diesem Datensatz (max. 255 Zeichen)")> _
    <ColumnInfo()> _
  Public Property InfoKurz() As String
    Get
      Return _InfoKurz
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("InfoKurz", _InfoKurz, Value)
    End Set
  End Property

  Private _ModeColumnLayout As En.ModeColumnLayoutEnum
  <ColumnInfo()> _
  Public Property ModeColumnLayout() As En.ModeColumnLayoutEnum
    Get
      Return _ModeColumnLayout
    End Get
    Set(ByVal Value As En.ModeColumnLayoutEnum)
      SetPropertyValue("ModeColumnLayout", _ModeColumnLayout, Value)
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Margins in tenths of a millimetre as whole numbers; CInt rounds half to even, e.g. 12.25 mm
  ''' gives 122.5, which becomes 122.
  ''' </summary>
  Public ReadOnly Property Border_Left_mm10() As Integer
    Get
      Return CInt(Border_Left_mm * 10)
    End Get
  End Property

  Public ReadOnly Property Border_Top_mm10() As Integer
    Get
      Return CInt(Border_Top_mm * 10)
    End Get
  End Property

  Public ReadOnly Property Border_Right_mm10() As Integer
    Get
      Return CInt(Border_Right_mm * 10)
    End Get
  End Property

  Public ReadOnly Property Border_Bottom_mm10() As Integer
    Get
      Return CInt(Border_Bottom_mm * 10)
    End Get
  End Property

  ''' <summary>
  ''' Label sizes are not rounded but narrowed to Single, keeping the fraction, e.g. 297/7 ≈ 42.4286
  ''' mm gives about 424.286.
  ''' </summary>
  Public ReadOnly Property Label_Height_mm10() As Single
    Get
      Return Label_Height_mm * 10
    End Get
  End Property

  Public ReadOnly Property Label_Width_mm10() As Single
    Get
      Return Label_Width_mm * 10
    End Get
  End Property

  Public ReadOnly Property Page_Width_mm10() As Integer
    Get
      Return CInt(Page_Width_mm * 10)
    End Get
  End Property

  Public ReadOnly Property Page_Height_mm10() As Integer
    Get
      Return CInt(Page_Height_mm * 10)
    End Get
  End Property
  ''' <summary>
  ''' calculate the Sizes of the Labels
  ''' </summary>
  Public Sub DO_Calc_ETK_Size()
    Dim Count As Integer
    Dim BreiteVerfügbar = Page_Width_mm - Border_Left_mm - Border_Right_mm
    Count = Count_Hor
    ' A count below 1, such as the 0 of a field not yet assigned, is treated as 1 so the division
    ' never divides by zero.
    If Count < 1 Then Count = 1

    ' Setting the label size raises Changed for Label_Width_mm, which is not in the list
    ' Me_Changed reacts to, so this does not recurse.
    Label_Width_mm = BreiteVerfügbar / Count

    Dim HoeheVerfügbar = Page_Height_mm - Border_Top_mm - Border_Bottom_mm
    Count = Count_Ver
    If Count < 1 Then Count = 1

    Label_Height_mm = HoeheVerfügbar / Count
  End Sub


  ''' <summary>
  ''' Returns a small allowance per column layout: 0.1 for AcrossThenDown, and 0.5 for
  ''' DownThenAcross or any other value.
  ''' </summary>
  Public Function GetDiffSicherForLabel() As Single
    Select Case ModeColumnLayout
      Case En.ModeColumnLayoutEnum.DownThenAcross
        Return 0.5
      Case En.ModeColumnLayoutEnum.AcrossThenDown
        Return 0.1
      Case Else
        Return 0.5
    End Select
  End Function

  ''' <summary>
  ''' Recomputes the label size on user edits only; changes that are not property changes are
  ''' ignored, as are changes made while the object is loading or saving, so values read from the
  ''' database are kept as stored.
  ''' </summary>
  Private Sub Me_Changed(ByVal sender As Object, ByVal e As DevExpress.Xpo.ObjectChangeEventArgs) Handles Me.Changed
    If e.Reason <> ObjectChangeReason.PropertyChanged OrElse IsLoading Or IsSaving Then Exit Sub
    Select Case e.PropertyName
      ' Only these inputs trigger a recompute; a new property that affects the label size must be
      ' added here too.
      Case "Page_Width_mm", "Page_Height_mm", "Count_Ver", "Count_Hor", "Border_Left_mm", "Border_Top_mm", "Border_Right_mm", "Border_Bottom_mm"
        DO_Calc_ETK_Size()

    End Select
  End Sub

  ''' <summary>
  ''' The format name doubles as the caption, which the lookup editor displays.
  ''' </summary>
  Public Overrides ReadOnly Property Caption() As String
    Get
      Return LabelFormatName
    End Get
  End Property
End Class
End Namespace
