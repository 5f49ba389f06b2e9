' Describes a stored report: its group, name, layout XML, free text fields and flags that control
' how it can be used. GetRepositoryItemAttribute supplies a lookup editor that lists reports by
' name and returns the report object itself as its value. OnSaving stamps LastSaveTimeUtc on every
' save, and LastSaveTimeSeconds turns that stamp into whole seconds since UnixTimestampBaseDate.
' Caption, Infotext and GetTextTooltip build display text from the same name and info fields.
Imports DevExpress.Xpo
Imports DorraLor.Attr.Daten
Imports DorraLor.Attributes
Imports DorraLor.Co.mCo
Imports DorraLor.Interfaces
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace Xpo.Daten

    ''' <summary>
    ''' die Berichte
    ''' </summary>
    <Description("Berichte")>
    <DeferredDeletion(False)>
    Public Class tbReports
        Inherits RsXPObjectId
        Implements IInfoText, IHasRepositoryItem

        Private _tbReportGroups As tbReportGroups
        Private _ReportName As String = ""
        Private _Flag1 As String = ""
        Private _Flag2 As String = ""
        Private _Flag3 As String = ""
        Private _Enum1 As Integer?
        Private _Enum2 As Integer?
        Private _Enum3 As Integer?
        Private _Info As String = ""
        Private _CanBeSubReport As Boolean = False
        Private _CanUserSelect As Boolean = False
        ''' <summary>
        ''' Set by OnSaving on each save. It holds the default Date until the first save.
        ''' </summary>
        Private _LastSaveTimeUtc As DateTime

#Region "Standard RepositoryItem"

        ''' <summary>
        ''' Uses the runtime type rather than tbReports, so a derived class gets a lookup over its
        ''' own type. ReportName is both the displayed text and the listed lookup column. The value
        ''' member "This" makes the selected report object itself the edit value, not its Id.
        ''' </summary>
        Public Overridable Function GetRepositoryItemAttribute() As RepositoryItemAttribute Implements IHasRepositoryItem.GetRepositoryItemAttribute
            Dim t = Me.GetType()
            Dim r = New RepositoryItemLookUpInstanzXpo(t)
            r.LookUpInfos.DisplayMember = NameOf(ReportName)
            r.LookUpInfos.ValueMember = "This"
            r.LookUpInfos.LookUpFelder.Add(t.GetProperty(NameOf(ReportName)), 100)
            Return r
        End Function

#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction
        End Sub
#End Region

        <RepositoryItemReportGroup>
        <Indexed(Unique:=False)>
        <ColumnInfo>
        <DevExpress.Xpo.Association("ReportGroups-Report")>
        <Display(Name:="Gruppe", ShortName:="", Description:="die Gruppe, zu dem der Report gehört")>
        <Persistent("ReportGroupId")>
        <BindingFieldName("ReportGroup!")>
        Public Property ReportGroup() As tbReportGroups
            Get
                Return _tbReportGroups
            End Get

            Set(ByVal value As tbReportGroups)
                ' The setter goes through XPO's SetPropertyValue, which raises the change
                ' notification XPO uses to keep the group's side of the ReportGroups-Report
                ' association in step.
                SetPropertyValue(NameOf(ReportGroup), _tbReportGroups, value)
            End Set
        End Property
        <ColumnInfo>
        <Display(Name:="Name", ShortName:="", Description:="der Name des Berichtes")>
        Public Property ReportName() As String
            Get
                Return _ReportName
            End Get

            Set(ByVal value As String)
                ValueSet(value, _ReportName, NameOf(ReportName))
            End Set
        End Property

        ''' <summary>
        ''' Delayed means the XML is read from the database only when the getter is first called,
        ''' not when the report is loaded, so large layouts are not fetched for lists of reports.
        ''' </summary>
        <ColumnInfo>
        <Display(Name:="Layout", ShortName:="", Description:="der Layout als Xml des Berichtes")>
        <Size(65536)>
        <Delayed(True)>
        <GridColumnInfo(Create:=False)>
        <EditorInfo(Create:=False)>
        Public Property ReportLayoutXml() As String
            Get
                ' The value lives in XPO's delayed-property storage, and there is no backing
                ' field.
                Return GetDelayedPropertyValue(Of String)(NameOf(ReportLayoutXml))
            End Get

            Set(ByVal value As String)
                SetDelayedPropertyValue(NameOf(ReportLayoutXml), value)
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="Flag1", ShortName:="", Description:="nutzerdefinierte Infos")>
        <Size(255)>
        Public Property Flag1() As String
            Get
                Return _Flag1
            End Get

            Set(ByVal value As String)
                ValueSet(value, _Flag1, NameOf(Flag1))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="Flag2", ShortName:="", Description:="nutzerdefinierte Infos")>
        <Size(255)>
        Public Property Flag2() As String
            Get
                Return _Flag2
            End Get

            Set(ByVal value As String)
                ValueSet(value, _Flag2, NameOf(Flag2))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="Flag3", ShortName:="", Description:="nutzerdefinierte Infos")>
        <Size(255)>
        Public Property Flag3() As String
            Get
                Return _Flag3
            End Get

            Set(ByVal value As String)
                ValueSet(value, _Flag3, NameOf(Flag3))
            End Set
        End Property

        ''' <summary>
        ''' Enum1 to Enum3 are nullable, so Nothing means no value, which is distinct from 0.
        ''' </summary>
        <ColumnInfo>
        Public Property Enum1() As Integer?
            Get
                Return _Enum1
            End Get

            Set(ByVal value As Integer?)
                ValueSet(value, _Enum1, NameOf(Enum1))
            End Set
        End Property

        <ColumnInfo>
        Public Property Enum2() As Integer?
            Get
                Return _Enum2
            End Get

            Set(ByVal value As Integer?)
                ValueSet(value, _Enum2, NameOf(Enum2))
            End Set
        End Property

        <ColumnInfo>
        Public Property Enum3() As Integer?
            Get
                Return _Enum3
            End Get

            Set(ByVal value As Integer?)
                ValueSet(value, _Enum3, NameOf(Enum3))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz", Order:=-1)>
        <Size(65536)>
        Public Property Info() As String
            Get
                Return _Info
            End Get

            Set(ByVal value As String)
                ValueSet(value, _Info, NameOf(Info))
            End Set
        End Property
        <ColumnInfo>
        <Display(Name:="kann SubReport sein", ShortName:="SR", Description:="")>
        Public Property CanBeSubReport() As Boolean
            Get
                Return _CanBeSubReport
            End Get

            Set(ByVal value As Boolean)
                ValueSet(value, _CanBeSubReport, NameOf(CanBeSubReport))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="kann Nutzer auswählen", ShortName:="US", Description:="")>
        Public Property CanUserSelect() As Boolean
            Get
                Return _CanUserSelect
            End Get

            Set(ByVal value As Boolean)
                ValueSet(value, _CanUserSelect, NameOf(CanUserSelect))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="SaveTime", ShortName:="", Description:="")>
        Public Property LastSaveTimeUtc() As Date
            Get
                Return _LastSaveTimeUtc
            End Get

            Set(ByVal value As Date)
                ValueSet(value, _LastSaveTimeUtc, NameOf(LastSaveTimeUtc))
            End Set
        End Property

        Public Overrides ReadOnly Property Caption As String
            Get
                ' Appends ReportName to the base caption. For example, a base caption "Bericht"
                ' and the name "Umsatz" give "Bericht, Umsatz".
                Return $"{MyBase.Caption}, {ReportName}"
            End Get
        End Property

        Public ReadOnly Property Infotext() As String Implements IInfoText.Infotext
            Get
                ' Returns the same text as Caption, so both change together.
                Return Caption
            End Get
        End Property

        Public Function GetTextTooltip() As String
            ' Puts the name on the first line and Info below it. With an empty Info the tooltip
            ' ends in a line break.
            Return $"{ReportName}{vbNewLine}{Info}"
        End Function

        Public ReadOnly Property LastSaveTimeSeconds() As Integer
            Get
                Dim T = LastSaveTimeUtc
                ' Returns 1 while the stamp is still the default Date, so the subtraction never
                ' runs on an unset value.
                If T = Nothing Then Return 1

                ' Example: a stamp 90 seconds after UnixTimestampBaseDate gives 90. CInt rounds
                ' fractional seconds to the nearest whole number, with ties going to even, and
                ' throws when the difference lies outside the Integer range.
                Return CInt(T.Subtract(UnixTimestampBaseDate).TotalSeconds)
            End Get
        End Property

        Protected Overrides Sub OnSaving()
            ' The stamp is set before the base call so that it is written in the same save. It
            ' refreshes each time XPO saves the object.
            LastSaveTimeUtc = Date.UtcNow
            MyBase.OnSaving()
        End Sub
    End Class
End Namespace
