' Abstract XPO base class over RsXPObjectStandard that adds a short InfoKurz text at XPO's default
' string size and an unlimited Info text. Newly constructed objects get a fresh RowKey Guid and
' then call DoSetUpdateValues(True). Both setters go through the inherited ValueSet with the
' property name spelled out.
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Xpo

Namespace Xpo
<NonPersistent>
Public MustInherit Class RsXPObjectStandardInfo
    Inherits RsXPObjectStandard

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
        ' The base runs first, so anything it initializes is in place before RowKey is assigned.
        ' XPO calls AfterConstruction only for new objects, not loaded ones, so each stored row
        ' keeps its first Guid.
        MyBase.AfterConstruction()
        RowKey = Guid.NewGuid
        DoSetUpdateValues(True)
    End Sub
#End Region


    <DisplayAttribute(Name:="Info", ShortName:="Info", Description:="eine kurze Info zu diesem Datensatz (max. 255 Zeichen)", GroupName:="Infos", Order:=10)>
    <DevExpress.Xpo.Size(SizeAttribute.DefaultStringMappingFieldSize)>
    Public Property InfoKurz As String
        Get
            Return _InfoKurz
        End Get
        Set(ByVal value As String)
            Me.ValueSet(value, _InfoKurz, "InfoKurz")
        End Set
    End Property
    Private _InfoKurz As String

    <DisplayAttribute(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz", GroupName:="Infos", Order:=12)>
    <DevExpress.Xpo.Size(SizeAttribute.Unlimited)>
    Public Property Info As String
        Get
            Return _Info
        End Get
        Set(ByVal value As String)
            Me.ValueSet(value, _Info, "Info")
        End Set
    End Property
    Private _Info As String

End Class
End Namespace
