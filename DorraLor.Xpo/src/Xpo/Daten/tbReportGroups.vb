' Holds a report group as a persistent object that owns its reports through an aggregated
' association and records a parent group by id. It also supplies the lookup editor used wherever a
' group is picked. Its GroupName and IdParentGroup setters go through ValueSet.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Attr.Daten
Imports DorraLor.Ex
Imports DevExpress.Xpo


Namespace Xpo.Daten
	''' <summary>
	''' Berichtsgruppen
	''' </summary>
	<Description("Berichtsgruppen")>
	<DeferredDeletion(False)>
	Public Class tbReportGroups

		Inherits RsXPObjectId
        Implements Global.DorraLor.Interfaces.IHasRepositoryItem


        ''' <summary>
        ''' Uses the runtime type, so a subclass gets a lookup over its own objects. The value
        ''' member This stores the selected object itself, and only GroupName is shown, 100 wide.
        ''' </summary>
        Public Function GetRepositoryItemAttribute() As Attributes.RepositoryItemAttribute Implements Global.DorraLor.Interfaces.IHasRepositoryItem.GetRepositoryItemAttribute
            Dim x = Me.GetType
            Dim att As New Attributes.RepositoryItemLookUpInstanzXpo(x)
            att.LookUpInfos.DisplayMember = NameOf(GroupName)
            att.LookUpInfos.ValueMember = "This"
            att.LookUpInfos.LookUpFelder.Add(x.GetProperty(NameOf(GroupName)), 100)
            Return att
        End Function


        Public Sub New()
            MyBase.New()
        End Sub


        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
        End Sub

        ''' <summary>
        ''' Because the association is aggregated, deleting a group also deletes its reports. The
        ''' association name must match the one on the tbReports side.
        ''' </summary>
        <DevExpress.Xpo.Association("ReportGroups-Report")>
        <Aggregated()>
        Public ReadOnly Property Reports() As XPCollection(Of tbReports)
            Get
                ' Each read builds a new collection holding this group's reports from the session.
                Return New XPCollection(Of tbReports)(Session, Me, ClassInfo.GetMember(NameOf(Reports)))
            End Get
        End Property

        <ColumnInfo()>
        <Display(ShortName:="", Name:="Parent", Description:="die übergeordnete Gruppe")>
        Public Property IdParentGroup As Integer?
            Get
                Return _IdParentGroup
            End Get
            Set(Value? As Integer)
                ValueSet(Value, _IdParentGroup, NameOf(IdParentGroup))
            End Set
        End Property
        Dim _IdParentGroup As Integer?

        <ColumnInfo()>
        <Display(ShortName:="", Name:="Name", Description:="Gruppenname")>
        Public Property GroupName As String
			Get
				Return _GroupName
			End Get
			Set(ByVal Value As String)
                ValueSet(Value, _GroupName, NameOf(GroupName))
            End Set
        End Property
        Dim _GroupName As String = ""

    End Class
End Namespace
