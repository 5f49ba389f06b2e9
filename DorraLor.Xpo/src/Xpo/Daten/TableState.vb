' Keeps one persisted row per database table, recording which row was saved last, when it was
' saved, and a counter that rises with each recorded save. StateAdd is the entry point. It
' resolves the table of a saved object from its XPO class info, fetches or creates the matching
' row through GetOrCreateRowForTable, and then updates and saves that row in the object's own
' session. The unique index on Tablename lets the lookup simply take the first match.
Imports DevExpress.Xpo
Imports DorraLor.Attr.Daten
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Extensions

Namespace Xpo.Daten

    ''' <summary>
    ''' der Speicher-Status je Tabelle
    ''' </summary>
    <Description("Logs")>
    <DeferredDeletion(False)>
    <Persistent("tbTableState")>
    Public Class TableState
        Inherits RsXPObjectId

        Private _Tablename As String = ""
        Private _RowId As Integer
        Private _RowLastSaveDateUtc As Date
        Private _State As Integer

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
        End Sub
#End Region

        <ColumnInfo>
        <Display(Name:="Tablename", ShortName:="", Description:="")>
        <Size(255)>
        <Indexed(Name:="Idx_tbTableState_Tablename", Unique:=True)>
        Public Property Tablename() As String
            Get
                Return _Tablename
            End Get

            Set(ByVal value As String)
                ValueSet(value, _Tablename, NameOf(Tablename))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="RowId", ShortName:="", Description:="die Id der Row die gespeichert wurde")>
        Public Property RowId() As Integer
            Get
                Return _RowId
            End Get

            Set(ByVal value As Integer)
                ValueSet(value, _RowId, NameOf(RowId))
            End Set
        End Property

        <Display(Name:="Datum Utc gespeichert", ShortName:="Datum Utc\ngespeichert", Description:="der Timestamp as Date, an dem zuletzt gespeichert wurde")>
        <GridColumnInfo(Visible:=False, Width:=115)>
        Public Property RowLastSaveDateUtc() As Date
            Get
                Return _RowLastSaveDateUtc
            End Get

            Set(ByVal value As Date)
                ValueSet(value, _RowLastSaveDateUtc, NameOf(RowLastSaveDateUtc))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="State", ShortName:="", Description:="wird bei jedem Save hochgezählt")>
        Public Property State() As Integer
            Get
                Return _State
            End Get

            Set(ByVal value As Integer)
                ValueSet(value, _State, NameOf(State))
            End Set
        End Property
        ''' <summary>
        ''' Queries by exact table name, and the unique index allows at most one match. A new row
        ''' starts at State 0 with the default Date and is saved at once. On a plain Session that
        ''' writes it immediately; on a UnitOfWork it waits for the caller's commit.
        ''' </summary>
        Public Shared Function GetOrCreateRowForTable(ByVal Session As Session, ByVal Tablename As String) As TableState
            Dim q = New XPQuery(Of TableState)(Session)
            Dim l = (From t As TableState In q
                     Where t.Tablename = Tablename
                     Select t).ToList

            If l.Count = 0 Then
                Dim ts = New TableState(Session) With {
                        .Tablename = Tablename,
                        .State = 0,
                        .RowLastSaveDateUtc = Nothing
                    }
                ts.Save()
                Return ts
            End If

            Return l(0)
        End Function

        ''' <summary>
        ''' Example: the first call for a table creates its row with State 0 and leaves it at 1. The
        ''' next call for any object of that table overwrites RowId and the time and raises State to
        ''' 2.
        ''' </summary>
        Public Shared Sub StateAdd(ByVal XpObj As RsXPObjectId)
            ' Nothing and deleted objects leave the counter unchanged.
            If XpObj Is Nothing Then Exit Sub
            If XpObj.IsDeleted Then Exit Sub

            Dim Tablename = XpObj.ClassInfo.TableName
            Dim ts = GetOrCreateRowForTable(XpObj.Session, Tablename)

            ts.RowId = XpObj.Id

            ' When the object's save time comes back as the default value, the current UTC time is
            ' stored instead, so RowLastSaveDateUtc is filled after every recorded call.
            Dim LastSaveUtc = XpObj.LastSaveDateUtc.GetValue
            If LastSaveUtc = Nothing Then LastSaveUtc = Date.UtcNow

            ts.RowLastSaveDateUtc = LastSaveUtc
            ts.State += 1
            ' Saved through the object's session, so with a UnitOfWork the state row is committed
            ' together with the object itself.
            ts.Save()
        End Sub

    End Class
End Namespace
