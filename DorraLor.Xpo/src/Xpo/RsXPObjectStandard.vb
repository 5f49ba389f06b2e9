' Gives persistent records a shared set of audit fields: a globally unique row key, UTC creation
' and change timestamps, and the users who created and last changed the record. DoSetUpdateValues
' writes the stamps. It runs once from AfterConstruction when a new object is built, and again
' from OnSaving on every save, so creation values are set early and only the change values move
' afterwards. RsXPObjectStandard2 adds a save counter, which it increments in its own OnSaving
' before handing control to the stamping logic.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Xpo
Imports DorraLor.Attr.Daten

Namespace Xpo

''' <summary>
''' Abstract, non-persistent base that holds the audit fields, so subclasses are stamped on
''' construction and on save without extra code.
''' </summary>
<NonPersistent> Public MustInherit Class RsXPObjectStandard
    Inherits RsXPObjectId

    ''' <summary>
    ''' Constructors only forward to RsXPObjectId; the session overloads bind the object to an XPO
    ''' session and optional class metadata.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
    End Sub

    Protected Sub New(ByVal session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub
    Protected Sub New(ByVal session As DevExpress.Xpo.Session, ByVal classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
        MyBase.New(session, classInfo)
    End Sub

    ''' <summary> der (global) eindeutige Key des Datensatzes </summary>
    <NotInNewItem,
        [ReadOnly](True),
        Display(Name:="Key",
                ShortName:="Key",
                Description:="der (global) eindeutige Key des Datensatzes",
                AutoGenerateField:=True,
                GroupName:="Intern",
                Order:=1),
        GridColumnInfo(Visible:=False, Width:=100, FixedWidth:=True, VisiblePosition:=1000),
        EditorInfo(Visible:=True)>
    Public Property RowKey As Guid
        Get
            Return _RowKey
        End Get
        Set(value As Guid)
            ' Within this code, only AfterConstruction sets RowKey. Like every setter here, it
            ' passes ValueSet the backing field by reference together with the property name.
            Me.ValueSet(Of Guid)(value, _RowKey, "RowKey")
        End Set
    End Property
    Private _RowKey As Guid

    ''' <summary> das Datum, wann der Datensatz erzeugt wurde </summary>
    <NotInNewItem,
        [ReadOnly](True),
        Display(Name:="Datum (Utc) erzeugt",
                ShortName:="Datum(Utc)" & vbNewLine & "erzeugt",
                Description:="das Datum, an dem der Datensatz erzeugt wurde",
                AutoGenerateField:=False,
                GroupName:="Intern",
                Order:=2),
        Format(DisplayFormat:="dd.MM.yy HH:mm:ss",
                   FormatType:=En.Dx.FormatType.DateTime_Binding),
        EditorInfo(Visible:=True)
        >
    Public Property DateNew As Date
        Get
            Return _date_new
        End Get
        Set(value As Date)
            Me.ValueSet(Of Date)(value, _date_new, "DateNew")
        End Set
    End Property
    Private _date_new As Date

    ''' <summary> das Datum, wann der Datensatz zuletzt geändert wurde </summary>
    <NotInNewItem,
        [ReadOnly](True),
        Display(Name:="Datum (Utc) geändert",
                ShortName:="Datum(Utc)" & vbNewLine & "geändert",
                Description:="das Datum, an dem der Datensatz das letzte Mal geändert wurde",
                AutoGenerateField:=False,
                GroupName:="Intern",
                Order:=3),
        Format(DisplayFormat:="dd.MM.yy HH:mm:ss",
                   FormatType:=En.Dx.FormatType.DateTime_Binding),
        EditorInfo(Visible:=True)
        >
    Public Property DateUpdated As Date
        Get
            Return _date_updated
        End Get
        Set(value As Date)
            Me.ValueSet(Of Date)(value, _date_updated, "DateUpdated")
        End Set
    End Property
    Private _date_updated As Date

    ''' <summary> der Nutzer, der den Datensatz erzeugt hat </summary>
    <NotInNewItem,
        [ReadOnly](True),
        Display(Name:="Nutzer erzeugt",
                ShortName:="Nutzer" & vbNewLine & "erzeugt",
                Description:="der Nutzer, der den Datensatz das erzeugt hat",
                AutoGenerateField:=False,
                GroupName:="Intern",
                Order:=4),
        GridColumnInfo(Visible:=False, Width:=50, FixedWidth:=True, VisiblePosition:=1002),
        EditorInfo(Visible:=True)>
    Public Property UserNew As String
        Get
            Return _user_new
        End Get
        Set(value As String)
            Me.ValueSet(Of String)(value, _user_new, "UserNew")
        End Set
    End Property
    Private _user_new As String

    ''' <summary> der Nutzer, der den Datensatz zuletzt geändert hat </summary>
    <NotInNewItem,
    [ReadOnly](True),
        Display(Name:="Nutzer geändert",
                ShortName:="Nutzer" & vbNewLine & "geändert",
                Description:="der Nutzer, der den Datensatz das letzte Mal geändert hat",
                AutoGenerateField:=False,
                GroupName:="Intern",
                Order:=5),
        GridColumnInfo(Visible:=False, Width:=50, FixedWidth:=True, VisiblePosition:=1004),
        EditorInfo(Visible:=True)>
    Public Property UserUpdated As String
        Get
            Return _user_updated
        End Get
        Set(value As String)
            Me.ValueSet(Of String)(value, _user_updated, "UserUpdated")
        End Set
    End Property
    Private _user_updated As String

    ''' <summary>
    ''' This overload stamps with the current UTC time, which is why the display names mark the
    ''' dates as UTC.
    ''' </summary>
    Public Sub DoSetUpdateValues(ByVal IsNew As Boolean)
        DoSetUpdateValues(IsNew, Date.UtcNow)
    End Sub

    Public Sub DoSetUpdateValues(ByVal IsNew As Boolean, ByVal DateToSet As Date)
        ' The same user name is used for the change stamp and, on new records, for the creation
        ' stamp.
        Dim User As String = FktAllg.GetCurrentUserNameDbSave(Me)

        DateUpdated = DateToSet
        UserUpdated = User
        If IsNew Then
            ' Creation values are only filled while still empty. A Nothing date is the default
            ' 01.01.0001, and in VB a Nothing string compares equal to "", so an unset UserNew
            ' also passes. This keeps the construction-time stamp when the first save runs.
            If DateNew = Nothing Then DateNew = DateToSet
            If UserNew = "" Then UserNew = User
        End If

    End Sub


    Protected Overrides Sub OnSaving()
        ' A record counts as new only while Id is -1. For example, an object built at 10:00 and
        ' first saved at 10:05 keeps DateNew at 10:00 because it is already set, while DateUpdated
        ' becomes 10:05.
        DoSetUpdateValues(Me.Id = -1)
        MyBase.OnSaving()
    End Sub

    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
        ' XPO calls AfterConstruction only for newly created objects, not loaded ones, so each new
        ' record gets a fresh Guid and initial stamps at once.
        RowKey = Guid.NewGuid
        DoSetUpdateValues(True)
    End Sub

End Class

''' <summary>
''' Adds a count of how many times the record has gone through OnSaving.
''' </summary>
<NonPersistent> Public MustInherit Class RsXPObjectStandard2
    Inherits RsXPObjectStandard


    Protected Sub New()
        MyBase.New()
    End Sub

    Protected Sub New(ByVal session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub

    Protected Sub New(ByVal session As DevExpress.Xpo.Session, ByVal classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
        MyBase.New(session, classInfo)
    End Sub

    ''' <summary> die Anzahl Änderungen (Updates) des Datensatzes </summary>
    <ColumnInfo, MemberDesignTimeVisibility(False),
         NotInNewItem,
        [ReadOnly](True),
        Display(Name:="Anzahl gespeichert",
                ShortName:="Saves",
                Description:="gibt an, wi oft der Datensatz gespeichert wurde",
                AutoGenerateField:=False,
                GroupName:="Intern",
                Order:=6),
        GridColumnInfo(Visible:=False, VisiblePosition:=1005),
        EditorInfo(Visible:=True)>
    Public Property Update_Count As Integer?
        Get
            Return _Update_Count
        End Get
        Set(value As Integer?)
            Me.ValueSet(Of Integer?)(value, _Update_Count, "Update_Count")
        End Set
    End Property
    Private _Update_Count As Integer?

    Protected Overrides Sub OnSaving()
        ' A null count is treated as zero, so the first save yields 1 and a stored 3 becomes 4.
        ' The increment runs before MyBase.OnSaving, so the new count and the fresh change stamps
        ' are set in the same save.
        If Update_Count IsNot Nothing Then
            Update_Count = Update_Count + 1
        Else
            Update_Count = 1
        End If
        MyBase.OnSaving()
    End Sub

End Class

End Namespace
