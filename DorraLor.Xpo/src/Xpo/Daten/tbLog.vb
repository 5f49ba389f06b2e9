' Persists log entries made of a source, a type, a text and a UTC timestamp. Writes go through
' InsertLogNewTask, which hands the work to InsertLog inside a background unit of work so that
' logging does not block the caller. Rows are deleted physically because deferred deletion is off.
Imports DorraLor.Attr.Daten
Imports DevExpress.Xpo
Imports DorraLor.Attributes
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace Xpo.Daten

    ''' <summary>
    ''' die Logs
    ''' </summary>
    <Description("Logs")>
    <DeferredDeletion(False)>
    Public Class tbLog
        Inherits RsXPObjectId
        ''' <summary>
        ''' LogText and Source start empty rather than Nothing, and Source is marked required.
        ''' </summary>
        Private _LogText As String = ""
        Private _Source As String = ""
        Private _LogTyp As TypLog
        Private _DateUTC As Date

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

        <ColumnInfo>
        <Display(Name:="Text", ShortName:="", Description:="der Text der Log-Info")>
        <Size(65536)>
        <MaxLength(65536)>
        Public Property LogText() As String
            Get
                Return _LogText
            End Get

            Set(ByVal value As String)
                ValueSet(value, _LogText, NameOf(LogText))
            End Set
        End Property

        <ColumnInfo>
        <Required()>
        <Display(Name:="Quelle", ShortName:="", Description:="der Sender der Log-Info")>
        Public Property Source() As String
            Get
                Return _Source
            End Get

            Set(ByVal value As String)
                ValueSet(value, _Source, NameOf(Source))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="Typ", ShortName:="", Description:="der Typ der Log-Info")>
        Public Property LogTyp() As TypLog
            Get
                Return _LogTyp
            End Get

            Set(ByVal value As TypLog)
                ValueSet(value, _LogTyp, NameOf(LogTyp))
            End Set
        End Property

        <ColumnInfo>
        <Required()>
        <[ReadOnly](True)>
        <Display(Name:="Datum UTC")>
        Public Property DateUTC() As Date
            Get
                Return _DateUTC
            End Get

            Set(ByVal value As Date)
                ValueSet(value, _DateUTC, NameOf(DateUTC))
            End Set
        End Property

        ''' <summary>
        ''' Info is the first member and has the value 0, so an entry whose type is never set counts
        ''' as Info.
        ''' </summary>
        Public Enum TypLog
            Info
            [Error]
        End Enum

        ''' <summary>
        ''' DateUTC comes from the caller and is not stamped here. The object is built and saved
        ''' on the thread pool in its own unit of work over the data layer of the given session.
        ''' The method returns before the row is written.
        ''' </summary>
        Public Shared Sub InsertLogNewTask(ByVal Session As Session, ByVal DateUTC As Date,
                                           ByVal LogTyp As TypLog, ByVal Source As String, ByVal LogText As String)
            ' Only the data layer is handed to the background work. The caller's Session object is
            ' never touched from the other thread, so the caller can go on using it while the log
            ' is written.
            Dim layer = Session.DataLayer

            Task.Run(Sub()
                         ' Using disposes the unit of work after the commit. A UnitOfWork drops
                         ' uncommitted changes, so without CommitChanges in InsertLog the entry
                         ' would be lost.
                         Using uow As New UnitOfWork(layer)
                             Dim l = New tbLog(uow) With {
                                     .DateUTC = DateUTC,
                                     .LogTyp = LogTyp,
                                     .Source = Source,
                                     .LogText = LogText
                                 }
                             InsertLog(uow, l)
                         End Using
                     End Sub)
        End Sub

        ''' <summary>
        ''' Save only registers the object with the unit of work, and CommitChanges performs the
        ''' actual write. Exceptions from either step are caught here and not passed on, so the
        ''' background task ends normally even when the write fails.
        ''' </summary>
        Private Shared Sub InsertLog(ByVal Session As UnitOfWork, ByVal DrLog As tbLog)
            Try
                DrLog.Save()
                Session.CommitChanges()
            Catch ex As Exception
            End Try
        End Sub


    End Class
End Namespace
