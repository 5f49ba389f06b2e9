' Offers report groups as a lookup with Id and GroupName columns, showing GroupName and storing
' the selected tbReportGroups object itself through the value member This. The session comes from
' GlobalEvents, and FktConnections checks it before the collection is built on it.
Imports DorraLor.Ex
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Daten
Imports DevExpress.Xpo

Namespace Attributes
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)>
    Public Class RepositoryItemReportGroupAttribute
        Inherits RepositoryItemLookUpAttribute

        Public Sub New()
            Me.LookUpInfos.DisplayMember = NameOf(tbReportGroups.GroupName)
            Me.LookUpInfos.ValueMember = "This"
            Dim t = GetType(tbReportGroups)
            Me.LookUpInfos.LookUpFelder.Add(t.GetProperty(NameOf(tbReportGroups.Id)), 50)
            Me.LookUpInfos.LookUpFelder.Add(t.GetProperty(NameOf(tbReportGroups.GroupName)), 200)
        End Sub

        Public Overrides Function GetDataSource() As ICollection
            Dim es = Global.DorraLor.Xpo.GlobalEvents.OnNeedSessionForType(Me, GetType(tbReportGroups))
            FktConnections.CheckAndThrowSessionNotFoundInOnNeedSessionForType(es.Session, "RepositoryItemReportGroup")
            Return New XPCollection(Of tbReportGroups)(es.Session)
        End Function
    End Class
End Namespace
