' Stores the report entries offered in the menu, in table tbMenueReport. Each row holds the path
' of a .repx layout file, the menu text and position, a show-in-menu flag, long and short info
' texts, user parameters as XML and the report type. New objects default to the Print report type.
' ParameterXml is a delayed XPO property, so its possibly large text is fetched only when it is
' first read, not when the row is loaded.
Imports DorraLor.Attr.Daten
Imports DisplayAttribute = System.ComponentModel.DataAnnotations.DisplayAttribute

Namespace CutOptiData
<BasisData(GroupName:="Basisdaten", SortInfoInGroup:="a1")>
<System.ComponentModel.Description("Berichte im Menü")>
<DevExpress.Xpo.Persistent("tbMenueReport")>
Public Class MenueReport
    Inherits DorraLor.Xpo.RsXPObjectId


#Region "Konstruktoren"
    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub

    ''' <summary>
    ''' AfterConstruction runs only for new objects, so loaded rows keep their stored TypMenuReport.
    ''' </summary>
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction
        TypMenuReport = En.TypMenuReportEnum.Print
   End Sub

#End Region

    ''' <summary>
    ''' The constant's value is its own name; it serves as the Key of the IsFilename attribute on
    ''' Filename, and attribute arguments need a compile-time constant.
    ''' </summary>
    Public Const MenueReportFilename As String = NameOf(MenueReportFilename)

    ''' <summary>
    ''' The file dialog opens existing files only and filters on .repx report layouts, with all
    ''' files as a fallback.
    ''' </summary>
    <IsFilename(Key:=MenueReportFilename, Titel:="Berichtsdatei", Filter:="Reports (*.repx)|*.repx|All files (*.*)|*.*", FileDialogMode:=DorraLor.En.FileDialogMode.Open), ColumnInfo>
    <DisplayAttribute(Name:="Dateiname", Description:="der Dateiname, der das Layout des Berichtes enthält")>
    Public Property Filename As String
        Get
            Return _Filename
        End Get
        Set(value As String)
            ValueSet(value, _Filename, NameOf(Filename))
        End Set
    End Property
    Private Property _Filename As String


    ' Titel in Verwendung
    <ColumnInfo>
    <DevExpress.Xpo.NullValue("")>
    <DisplayAttribute(Name:="Menü-Text", Description:="der Text im Menü")>
    Public Property MenuText As String
        Get
            Return _MenuText
        End Get
        Set(value As String)
            ' With NullValue(""), an empty menu text is stored as NULL in the database and read
            ' back as an empty string.
            ValueSet(value, _MenuText, NameOf(MenuText))
        End Set
    End Property
    Private Property _MenuText As String

    ' Position in Verwendung
    <ColumnInfo>
    <DisplayAttribute(Name:="Position in Menü", ShortName:="Menü##Pos", Description:="die Position (sortiert) im Menü")>
    Public Property MenuPosition As Integer?
        Get
            ' Nothing means the entry has no menu position.
            Return _MenuPosition
        End Get
        Set(value As Integer?)
            ValueSet(value, _MenuPosition, NameOf(MenuPosition))
        End Set
    End Property
    Private Property _MenuPosition As Integer?

    ' weitere Infos Verwendung
    <ColumnInfo>
    <DevExpress.Xpo.NullValue("")>
    <DisplayAttribute(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz")>
    <DevExpress.Xpo.Size(65536)>
    Public Property Info As String
        Get
            ' Info is sized to 65536 characters, while InfoKurz sets no Size and so uses the XPO
            ' default string length.
            Return _Info
        End Get
        Set(value As String)
            ValueSet(value, _Info, NameOf(Info))
        End Set
    End Property
    Private Property _Info As String

    ' Infos kurz in Verwendung
    <ColumnInfo>
    <DevExpress.Xpo.NullValue("")>
    <DisplayAttribute(Name:="Info", ShortName:="Info", Description:="eine kurze Info zu diesem Datensatz (max. 255 Zeichen)")>
    Public Property InfoKurz As String
        Get
            Return _InfoKurz
        End Get
        Set(value As String)
            ValueSet(value, _InfoKurz, NameOf(InfoKurz))
        End Set
    End Property
    Private Property _InfoKurz As String

    ' in Menü geben
    <ColumnInfo>
    <DisplayAttribute(Name:="in Menü", ShortName:="in##Menü", Description:="diesen Bericht im Hauptmeü zeigen")>
    Public Property ShowInMenu As Boolean?
        Get
            ' As a Boolean?, the flag has a third state, Nothing, besides shown and hidden.
            Return _ShowInMenu
        End Get
        Set(value As Boolean?)
            ValueSet(value, _ShowInMenu, NameOf(ShowInMenu))
        End Set
    End Property
    Private Property _ShowInMenu As Boolean?

    <ColumnInfo>
    <DisplayAttribute(Name:="Parameter", ShortName:="", Description:="die User-Paramter für diesen Bericht")>
    <DevExpress.Xpo.Size(DevExpress.Xpo.SizeAttribute.Unlimited)>
    <DevExpress.Xpo.MemberDesignTimeVisibility(False)>
    <DevExpress.Xpo.Delayed(True)>
    Public Property ParameterXml As String
        Get
            ' ParameterXml has no backing field; the value lives in XPO's delayed-property
            ' storage, so the first read may go to the database.
            Return GetDelayedPropertyValue(Of String)(NameOf(ParameterXml))
        End Get
        Set(value As String)
            SetDelayedPropertyValue(NameOf(ParameterXml), value)
        End Set
    End Property

    ' Report-Typ
    <DisplayAttribute(Name:="Report-Typ", ShortName:="Typ\nReport", Description:="der Text im Menü")>
    Public Property TypMenuReport As En.TypMenuReportEnum
        Get
            ' This property carries no ColumnInfo, unlike the other menu columns; new rows get
            ' Print from AfterConstruction.
            Return _TypMenuReport
        End Get
        Set(value As En.TypMenuReportEnum)
            ValueSet(value, _TypMenuReport, NameOf(TypMenuReport))
        End Set
    End Property
    Private Property _TypMenuReport As En.TypMenuReportEnum

End Class
End Namespace
