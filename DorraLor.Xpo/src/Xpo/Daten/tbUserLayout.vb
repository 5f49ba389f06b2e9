' Stores layout data as a byte array under a unique key. LayoutSave inserts or updates the row for
' a key, LayoutLoad returns its bytes, and LayoutDelete removes it with a direct SQL statement
' instead of through the session's objects. All three work on the Session the caller passes in.
Imports DorraLor.Attributes
Imports DorraLor.Attr.Daten
Imports DorraLor.Co
Imports DorraLor.Extensions
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.DB
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.En

Namespace Xpo.Daten

    ''' <summary>
    ''' die Nutzer-Layouts
    ''' </summary>
    <Description("Nutzer-Layout")>
    <DeferredDeletion(False)>
    Public Class tbUserLayout
        Inherits RsXPObjectId

        Private _LayoutKey As String = ""
        Private _LayoutBlob As Byte()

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
        <GridColumnInfo(Width:=120)>
        <Required()>
        <Display(Name:="Kennung", ShortName:="", Description:="der Key für das Layout", Order:=1)>
        <Indexed(Name:="IX_tbUserLayout_LayoutKey", Unique:=True)>
        Public Property LayoutKey() As String
            Get
                Return _LayoutKey
            End Get

            Set(ByVal value As String)
                ValueSet(value, _LayoutKey, NameOf(LayoutKey))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="Blob")>
        Public Property LayoutBlob() As Byte()
            Get
                Return _LayoutBlob
            End Get

            Set(ByVal value As Byte())
                ValueSet(value, _LayoutBlob, NameOf(LayoutBlob))
            End Set
        End Property

        ''' <summary>
        ''' Example: the first save for key "GridA" finds no row, creates one and returns Neu. A
        ''' second save for the same key finds that row, replaces the blob and returns Updated. The
        ''' unique index on LayoutKey keeps the result to at most one row. With a UnitOfWork the
        ''' write waits for the caller's commit.
        ''' </summary>
        Public Shared Function LayoutSave(ByVal Session As Session, ByVal Key As String, ByVal Blob As Byte()) As TypUpdated
            Dim RetTyp As TypUpdated = TypUpdated.Updated

            Dim CritU As CriteriaOperator = New BinaryOperator(NameOf(tbUserLayout.LayoutKey), Key)
            Dim l = New XPCollection(Of tbUserLayout)(Session, CritU)

            Dim lo As tbUserLayout
            Select Case l.Count
                Case 0
                    lo = New tbUserLayout(Session) With {
                        .LayoutKey = Key}
                    RetTyp = TypUpdated.Neu
                Case Else
                    lo = l(0)
            End Select

            lo.LayoutBlob = Blob
            lo.Save()

            Return RetTyp
        End Function

        Public Shared Function LayoutLoad(ByVal Session As Session, ByVal Key As String) As Byte()
            Dim CritU As CriteriaOperator = New BinaryOperator(NameOf(tbUserLayout.LayoutKey), Key)
            Dim tbUs = Session.GetObjectByCriteria(Of tbUserLayout)(CritU)
            ' Returns Nothing both when the key is unknown and when the stored blob is Nothing.
            If tbUs Is Nothing Then Return Nothing
            Return tbUs.LayoutBlob
        End Function

        Public Shared Function LayoutDelete(ByVal Session As Session, ByVal Key As String) As Boolean
            ' The table and column names come from NameOf, so they follow the class and property
            ' names. The key is bound as parameter P1 rather than placed in the SQL text.
            Dim sql As String = $"Delete From {NameOf(tbUserLayout)} WHERE {NameOf(tbUserLayout.LayoutKey)}=@P1"
            Dim p = New QueryParameterCollection
            p.Add(New OperandValue(Key))
            ' Returns True only when at least one row was removed. The statement bypasses the
            ' session's object cache, so a tbUserLayout already loaded in this session is not
            ' marked as deleted.
            Return Session.ExecuteNonQuery(sql, {"P1"}, p) > 0
        End Function

    End Class
End Namespace
