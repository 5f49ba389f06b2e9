' Abstract XPO base class that adds a required Name, a short InfoKurz text and a Use flag to
' everything RsXPObjectId provides. Being NonPersistent, it has no table of its own; derived
' persistent classes get these columns. Every setter hands the new value, the backing field and
' the property name to the inherited ValueSet. ToString adds Name to the base text.
Imports Dorralor.Attr.Daten
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Xpo

Namespace Xpo
<NonPersistent>
Public MustInherit Class RsXPObjectNameUseInfo
    Inherits RsXPObjectId

#Region "Ctor / AfterConstruction"
    Protected Sub New()
    End Sub
    Protected Sub New(ByVal session As Session)
        MyBase.New(session)
    End Sub
    Protected Sub New(ByVal session As Session, ByVal classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
        MyBase.New(session, classInfo)
    End Sub
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub
#End Region

    ''' <summary>
    ''' Nullable(False) makes the column NOT NULL in the schema, Required adds a DataAnnotations
    ''' validation rule, and Size(255) sets the column length.
    ''' </summary>
    <ColumnInfo>
    <DisplayAttribute(Name:="Name", ShortName:="Name", Description:="der Name des Objekte", Order:=1)>
    <DevExpress.Xpo.Nullable(False)>
    <Required>
    <DevExpress.Xpo.Size(255)>
    Public Overridable Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            ' The name string must match the property name exactly, so renaming the property means
            ' changing it here too.
            Me.ValueSet(value, _Name, "Name")
        End Set
    End Property
    Private _Name As String
    ' primary key see RsXPObjectId

    <DisplayAttribute(Name:="Info", ShortName:="Info", Description:="eine kurze Info zu diesem Datensatz (max. 255 Zeichen)")>
    <ColumnInfo>
    Public Property InfoKurz As String
        Get
            Return _InfoKurz
        End Get
        Set(ByVal value As String)
            Me.ValueSet(value, _InfoKurz, "InfoKurz")
        End Set
    End Property
    Private _InfoKurz As String

#Region "Property Use"
    Private _Use As Boolean
    <DisplayAttribute(Name:="nutzen", ShortName:="nu", Description:="diesen Datensatz nutzen")>
    <ColumnInfo>
    Public Property Use As Boolean
        Get
            Return _Use
        End Get
        Set(ByVal value As Boolean)
            Me.ValueSet(value, _Use, "Use")
        End Set
    End Property
#End Region

    Public Overrides Function ToString() As String
        ' Example: the base text "X" with Name "Foo" gives "X, Foo"; a Nothing Name leaves a
        ' trailing ", ".
        Return $"{MyBase.ToString}, {Name}"
    End Function
End Class
End Namespace
