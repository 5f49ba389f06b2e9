' Defines a persisted label report, mapped to tbLabelReport, that ties a named layout to one
' LabelFormat. It stores the type of parts the label is for and whether it is offered for
' selection when printing. It also holds the report layout as unlimited-length XML text. The
' LabelFormat reference forms the many side of the LabelFormat_LabelReportColl association, so
' each report appears in its format's LabelReportColl. New records default to the Cut type and are
' offered for selection.
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DorraLor
Imports DorraLor.Attr.Daten
Imports DorraLor.Attributes
Imports DorraLor.FktIcons
Imports DorraLor.Xpo
Imports DevExpress.Xpo.Metadata
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace CutOptiData
''' <summary>
''' Puts the class in the "Basisdaten" group and maps it to table tbLabelReport.
''' </summary>
<BasisData(GroupName:="Basisdaten", SortInfoInGroup:="a1")> _
<Description("Etiketten-Report")> _
<Persistent("tbLabelReport")> _
Public Class LabelReport
  Inherits RsXPObjectId
  Implements DorraLor.Interfaces.IImages
  Implements DorraLor.Interfaces.IHasRepositoryItem

#Region "autogen LabelReport"
  ''' <summary>
  ''' Lookup description for fields that reference a report: it displays and searches by LabelName
  ''' and uses the object itself as the value. Unlike in LabelFormat, no data source mode is set
  ''' here.
  ''' </summary>
  Public Function GetRepositoryItemAttribute() As DorraLor.Attributes.RepositoryItemAttribute Implements DorraLor.Interfaces.IHasRepositoryItem.GetRepositoryItemAttribute
    Dim mType As Type = [GetType]()
    Dim Res As New RepositoryItemLookUpInstanzXpo(mType)
    Res.LookUpInfos.DisplayMember = "LabelName"
    Res.LookUpInfos.ValueMember = "This"
    Res.LookUpInfos.LookUpFelder.Add(mType.GetProperty("LabelName"), 100)
    Return Res
  End Function
  Public Function Get_Image16() As System.Drawing.Image Implements DorraLor.Interfaces.IImages.Get_Image16
    Return Get_Icon(16).ToBitmap
  End Function

  Public Function Get_Image32() As System.Drawing.Image Implements DorraLor.Interfaces.IImages.Get_Image32
    Return Get_Icon(32).ToBitmap
  End Function

  ''' <summary>
  ''' Uses the same LabelIco resource as LabelFormat, so reports and formats show the same icon.
  ''' </summary>
  Public Function Get_Icon(ByVal Size As Integer) As System.Drawing.Icon Implements DorraLor.Interfaces.IImages.Get_Icon
    Return FktIcons.GetIconWithSize(My.Resources.LabelIco, Size)
  End Function

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal session As Session)
    MyBase.New(session)
  End Sub

  Protected Sub New(ByVal session As Session, ByVal classInfo As XPClassInfo)
    MyBase.New(session, classInfo)
  End Sub

  ''' <summary>
  ''' The base initialisation runs first; then new reports default to the Cut type and to being
  ''' offered for selection when printing.
  ''' </summary>
  Public Overrides Sub AfterConstruction()
    MyBase.AfterConstruction()
    TypLabel = En.TypLabelEnum.Cut
    ShowInCombo = True
  End Sub


  Private _LabelFormat As LabelFormat
  ''' <summary>
  ''' Stored in column LabelFormatId. The association name must equal the one on
  ''' LabelFormat.LabelReportColl so XPO keeps this reference and that collection in step.
  ''' </summary>
  <Persistent("LabelFormatId")> _
  <Display(Name:="Etiketten##Format", ShortName:="Format", Description:="das Format des Etikettes (Größe usw.)")> _
  <DevExpress.Xpo.Association("LabelFormat_LabelReportColl")> _
  Public Property LabelFormat() As LabelFormat
    Get
      Return _LabelFormat
    End Get
    Set(ByVal Value As LabelFormat)
      SetPropertyValue("LabelFormat", _LabelFormat, Value)
    End Set
  End Property

  Private _LabelName As String
  <Display(Name:="Name", ShortName:="", Description:="der Name des Etiketts")> _
    <ColumnInfo()> _
  Public Property LabelName() As String
    Get
      Return _LabelName
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("LabelName", _LabelName, Value)
    End Set
  End Property

  Private _ShowInCombo As Boolean
  <Display(Name:="nutzen", ShortName:="nu", Description:="diesee Etikett beim Drucken zur Auswahl anbieten")> _
    <ColumnInfo()> _
  Public Property ShowInCombo() As Boolean
    Get
      Return _ShowInCombo
    End Get
    Set(ByVal Value As Boolean)
      SetPropertyValue("ShowInCombo", _ShowInCombo, Value)
    End Set
  End Property

  Private _TypLabel As En.TypLabelEnum
  <Display(Name:="Typ", ShortName:="Typ", Description:="gibt an, für welche Teile das Etikett genutzt werden soll")> _
    <ColumnInfo()> _
  Public Property TypLabel() As En.TypLabelEnum
    Get
      Return _TypLabel
    End Get
    Set(ByVal Value As En.TypLabelEnum)
      SetPropertyValue("TypLabel", _TypLabel, Value)
    End Set
  End Property

  Private _Info As String
  <Display(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz")> _
  <Size(SizeAttribute.Unlimited)> _
    <ColumnInfo()> _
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

  Private _ReportLayoutXml As String
  ''' <summary>
  ''' Holds the report layout as XML; Size(Unlimited) makes the column unbounded, and the Intern
  ''' group sets it apart from the ordinary fields.
  ''' </summary>
  <Display(Name:="Report-xml", ShortName:="Report-xml", Description:="der xml-Text des Reports", GroupName:="Intern")> _
  <Size(DevExpress.Xpo.SizeAttribute.Unlimited)> _
  <MaxLength()> _
  Public Property ReportLayoutXml() As String
    Get
      Return _ReportLayoutXml
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("ReportLayoutXml", _ReportLayoutXml, Value)
    End Set
  End Property

#End Region
  ''' <summary>
  ''' Combines the name with the Id, e.g. LabelName "Versand" and Id 12 give "Versand (Id=12)", so
  ''' reports with the same name can still be told apart.
  ''' </summary>
  Public Overrides ReadOnly Property Caption() As String
    Get
      Return String.Format("{0} (Id={1})", LabelName, Id)
    End Get
  End Property
End Class
End Namespace
