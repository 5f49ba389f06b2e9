' Stores named database connection definitions and turns an active one into a working XPO session.
' A caller looks up a row with GetFromDbUsedItemForKey, which only considers rows marked for use,
' and then calls CreateNewSession. CreateNewSession builds a fresh data layer from the stored
' connection string through CreateNewDataLayer, wraps it in a Session and announces it through
' GlobalEvents before returning it. Each call creates a new data layer, and nothing is cached
' here. Rows are removed physically on delete because deferred deletion is switched off.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DorraLor.Attributes
Imports DorraLor.Co
Imports DorraLor.Attr.Daten
Imports DorraLor.En.Dx
Imports DorraLor.Extensions
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace Xpo.Daten

    ''' <summary>
    ''' die Verbindungen zu DB
    ''' </summary>
    <Description("Verbindungen")>
    <DeferredDeletion(False)>
    Public Class tbConnections
        Inherits RsXPObjectStandard
        Private _ConnectionKey As String = ""
        Private _ShortInfo As String = ""
        Private _ConnectionString As String = ""
        ''' <summary>
        ''' New rows are active by default, so GetFromDbUsedItemForKey finds them without any
        ''' further change.
        ''' </summary>
        Private _Use As Boolean = True
        Private _Info As String = ""
        ''' <summary>
        ''' Optimistic is the initial mode and matches the DefaultValue attribute on the property.
        ''' </summary>
        Private _LockingOption As LockingOption = LockingOption.Optimistic
        Private _LockingOptionUse As Boolean = False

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
        <Display(Name:="Kennung", ShortName:="", Description:="der Key für die Verbindung", Order:=1)>
        <SortOrder(0)>
        <RepositoryInfo(TextEditStyle:=TextEditStyles.DisableTextEditor)>
        Public Property ConnectionKey() As String
            Get
                Return _ConnectionKey
            End Get

            Set(ByVal value As String)
                ValueSet(value, _ConnectionKey, NameOf(ConnectionKey))
            End Set
        End Property

        <ColumnInfo>
        <GridColumnInfo(FixedWidth:=False)>
        <Display(Name:="Info", ShortName:="Info", Description:="eine kurze Info zu diesem Datensatz (max. 255 Zeichen)", Order:=2)>
        <Size(255)>
        Public Property ShortInfo() As String
            Get
                Return _ShortInfo
            End Get

            Set(ByVal value As String)
                ValueSet(value, _ShortInfo, NameOf(ShortInfo))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="ConnectionString", ShortName:="", Description:="die Zeichenfolge für die Verbindungsdefinition", Order:=-1)>
        <Size(65536)>
        <MaxLength(65536)>
        Public Property ConnectionString() As String
            Get
                Return _ConnectionString
            End Get

            Set(ByVal value As String)
                ValueSet(value, _ConnectionString, NameOf(ConnectionString))
            End Set
        End Property

        <ColumnInfo>
        <GridColumnInfo(Width:=40)>
        <Display(Name:="nutzen", ShortName:="nu", Description:="diesen Datensatz nutzen", Order:=3)>
        Public Property Use() As Boolean
            Get
                Return _Use
            End Get

            Set(ByVal value As Boolean)
                ValueSet(value, _Use, NameOf(Use))
            End Set
        End Property

        <ColumnInfo>
        <Display(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz", Order:=-1)>
        <Size(65536)>
        <MaxLength(65536)>
        Public Property Info() As String
            Get
                Return _Info
            End Get

            Set(ByVal value As String)
                ValueSet(value, _Info, NameOf(Info))
            End Set
        End Property

        <ComponentModel.DefaultValue(LockingOption.Optimistic)>
        <ColumnInfo>
        <Display(Name:="LockingOption", ShortName:="", Description:="der Mode für Sperrung auf Datensatzebene", Order:=4)>
        Public Property LockingOption() As LockingOption
            Get
                Return _LockingOption
            End Get

            Set(ByVal value As LockingOption)
                ValueSet(value, _LockingOption, NameOf(LockingOption))
            End Set
        End Property

        <ComponentModel.DefaultValue(False)>
        <ColumnInfo>
        <Display(Name:="LockingOptionUse", ShortName:="nu LO", Description:="der Mode für Sperrung auf Datensatzebene nutzen, wenn nein - dann Optimistic", Order:=5)>
        Public Property LockingOptionUse() As Boolean
            Get
                Return _LockingOptionUse
            End Get

            Set(ByVal value As Boolean)
                ValueSet(value, _LockingOptionUse, NameOf(LockingOptionUse))
            End Set
        End Property

        ''' <summary>
        ''' Both conditions must hold, so a row with the key but Use set to False is ignored.
        ''' GetObjectByCriteria returns Nothing when no row matches. When several rows match it
        ''' returns a single object, since ConnectionKey carries no unique index.
        ''' </summary>
        Public Shared Function GetFromDbUsedItemForKey(ByVal Session As Session, ByVal Key As String) As tbConnections
            Dim CritU As CriteriaOperator = New BinaryOperator(NameOf(tbConnections.Use), True)
            Dim CritK As CriteriaOperator = New BinaryOperator(NameOf(tbConnections.ConnectionKey), Key)
            Dim Criteria As CriteriaOperator = CriteriaOperator.And(CritU, CritK)

            Return Session.GetObjectByCriteria(Of tbConnections)(Criteria)
        End Function

        ''' <summary>
        ''' The stored connection string is passed unchanged. AutoCreateOption decides whether XPO
        ''' may create or alter the schema on that connection.
        ''' </summary>
        Public Function CreateNewDataLayer(ByVal AutoCreateOption As DevExpress.Xpo.DB.AutoCreateOption) As IDataLayer
            Return FktDataLayer.GetDataLayer(ConnectionString, AutoCreateOption, True)
        End Function

        Public Function CreateNewSession(ByVal AutoCreateOption As DevExpress.Xpo.DB.AutoCreateOption) As Session
            ' Every call opens its own data layer, so two sessions from the same row share no data
            ' layer.
            Dim dataLayer = CreateNewDataLayer(AutoCreateOption)
            Dim s = New Session(dataLayer)
            ' Subscribers receive the new session, with Nothing as sender, before the caller gets
            ' it back.
            GlobalEvents.OnSessionCreated(Nothing, s)
            Return s
        End Function
    End Class

End Namespace
