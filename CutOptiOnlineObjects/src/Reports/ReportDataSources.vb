' Defines the objects a report binds to, each of which gets its data when it is constructed.
' ReportProject and ReportPackage ask GlobalEvents.OnNeedReportWrapperData to fill them, passing
' themselves and, for a package, its id. Each of the three list classes creates a ReportProject to
' reach the current project's calculation. It then copies one kind of result item from every
' package into a read-only list.
Imports CodeProtection
Imports DorraLor.Helpers
Imports RensaBex
Imports RensaBex.Base
Imports IOptiObjects
Imports DevExpress.DataAccess.ObjectBinding

Namespace Reports
	Public MustInherit Class ReportDataSources

		''' <summary>
		''' Protected so that instances exist only as derived report data classes.
		''' </summary>
		Protected Sub New()
		End Sub

	End Class

	<HighlightedClass()>
	Public Class ReportProject
		Inherits ReportDataSources


		Public Sub New()
			' Project is not assigned here; it holds whatever this call leaves on the instance.
			GlobalEvents.OnNeedReportWrapperData(Nothing, Me, Nothing)
		End Sub

		Public Property Project As OptiOnlineProject

		Private _TotalLists As Helpers.TotalLists = Nothing
		Public ReadOnly Property TotalLists As Reports.Helpers.TotalLists
			Get
				If Me._TotalLists Is Nothing Then
					' Built from Project as it is at first read and then cached, so assigning
					' Project later does not rebuild it.
					Me._TotalLists = New Helpers.TotalLists(Me.Project)
				End If
				Return Me._TotalLists
			End Get
		End Property
	End Class


	<HighlightedClass()>
	Public Class ReportPackage
		Inherits ReportDataSources

		Public Property Package As RensaBex.OptiObjects.Package

		Public Sub New(PackageId As Integer)
			Dim NvLst As New NameValueTypeLst
			' The id travels as an Integer entry keyed by the name of IdNameEnum.Id, and it is the
			' only input passed along.
			NvLst.Add_OB(IdNameEnum.Id.ToString, PackageId, GetType(Integer))
			GlobalEvents.OnNeedReportWrapperData(Nothing, Me, NvLst)
		End Sub

	End Class


	<HighlightedClass()>
	Public Class ProjectResultPositionLst
		Inherits ReportDataSources

		Public ReadOnly Property ProjectResultPositions As List(Of RensaBex.OptiObjects.ResultPosition)

		Public Sub New()
			Dim rp As New ReportProject
			Dim POProject As RensaBex.OptiObjects.Project = rp.Project?.CalcProject
			' Without a calculated project the list property stays Nothing, whereas TotalLists
			' yields an empty list in that case.
			If POProject Is Nothing Then Exit Sub
			Me.ProjectResultPositions = New List(Of RensaBex.OptiObjects.ResultPosition)

			For Each pm As RensaBex.OptiObjects.Package In POProject.Result.Packages
				' Each TotalItem from CutPositionsTotal is unwrapped here, instead of walking cuts
				' and their positions as TotalLists does.
				For Each pos As TotalItem(Of RensaBex.OptiObjects.ResultPosition) In pm.CutPositionsTotal
					Me.ProjectResultPositions.Add(pos.Item)
				Next
			Next
		End Sub
	End Class
	<HighlightedClass()>
	Public Class ProjectResultRestLst
		Inherits ReportDataSources

		Public ReadOnly Property ProjectResultRests As List(Of RensaBex.OptiObjects.Rest)

		Public Sub New()
			Dim rp As New ReportProject
			Dim POProject As RensaBex.OptiObjects.Project = rp.Project?.CalcProject
			If POProject Is Nothing Then Exit Sub
			Me.ProjectResultRests = New List(Of RensaBex.OptiObjects.Rest)

			For Each pm As RensaBex.OptiObjects.Package In POProject.Result.Packages
				For Each rst As RensaBex.OptiObjects.Rest In pm.RestsAccordingToParameters
					Me.ProjectResultRests.Add(rst)
				Next
			Next
		End Sub
	End Class
	<HighlightedClass()>
	Public Class ProjectResultSnipLst
		Inherits ReportDataSources

		Public ReadOnly Property ProjectResultSnips As List(Of RensaBex.OptiObjects.GuillotineSnip)

		Public Sub New()
			Dim rp As New ReportProject
			Dim POProject As RensaBex.OptiObjects.Project = rp.Project?.CalcProject
			If POProject Is Nothing Then Exit Sub
			Me.ProjectResultSnips = New List(Of RensaBex.OptiObjects.GuillotineSnip)

			For Each pm As RensaBex.OptiObjects.Package In POProject.Result.Packages
				For Each snp As RensaBex.OptiObjects.GuillotineSnip In pm.GuillotineSnips
					Me.ProjectResultSnips.Add(snp)
				Next
			Next
		End Sub
	End Class
End Namespace
