' Looks up persistent objects of one type. GetDataSource asks GlobalEvents for a session for
' XpoObjType and fails with ExceptionInfo when no handler supplies one. It then builds a
' collection through CreateXpCollectionMitReloadHelper and asks GlobalEvents for optional
' criteria.
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering

Namespace Attributes
    ''' <summary>
    ''' "Einfacher" groß/komplexer LookUp
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)>
    Public Class RepositoryItemLookUpInstanzXpo
        Inherits RepositoryItemLookUpAttribute


        Property XpoObjType As Type

        Public Sub New(XpoObjType As Type)
            Me.XpoObjType = XpoObjType
        End Sub

        Public Overrides Function GetDataSource() As ICollection
            Dim eSession = Global.DorraLor.Xpo.GlobalEvents.OnNeedSessionForType(Me, XpoObjType)
            If eSession.Session Is Nothing Then
                Dim s = "'e.Session' muss gesetzt in Event 'DorraLor.Xpo.GlobalEvents.OnNeedSessionForType' werden für 'RepositoryItemLookUpInstanzXpo'"
                ' The type name goes into the message only when a type is set, since reading Name
                ' on Nothing would fail.
                If XpoObjType IsNot Nothing Then s.ThRef($"Typ: {XpoObjType.Name}")
                Throw New ExceptionInfo(s)
            End If
            Dim Coll = eSession.Session.CreateXpCollectionMitReloadHelper(XpoObjType)
            Dim eCriteria = Global.DorraLor.Xpo.GlobalEvents.OnNeedCriteriaForRepositoryItem(Me, XpoObjType)
            ' When the handler supplies no criteria, Coll.Criteria is left as it was created.
            If eCriteria.Criteria IsNot Nothing Then Coll.Criteria = eCriteria.Criteria
            Return Coll
        End Function

    End Class
End Namespace
