' Lets code ask whatever process-wide subscribers are attached to supply report data or run a
' license check, without an instance. Each Function overload builds an args object from its
' arguments and raises the event through the matching Sub overload. It then returns that same
' object, so callers can read what handlers set. With no subscribers, raising does nothing, and
' the args come back as constructed.
#Region " Import "

Imports DorraLor.Helpers
Imports CutOptiOnlineObjects.Reports

#End Region

Public Class GlobalEvents

#Region " Public Events "

	Public Class NeedReportWrapperDataEventArgs
		Inherits EventArgs

		Public ReadOnly Property ReportDataSources As CutOptiOnlineObjects.Reports.ReportDataSources
		Public ReadOnly Property Parameter As NameValueTypeLst
		Public Sub New(ReportDataSources As CutOptiOnlineObjects.Reports.ReportDataSources, Parameter As NameValueTypeLst)
			_ReportDataSources = ReportDataSources
			_Parameter = Parameter
		End Sub

	End Class
	Public Shared Event NeedReportWrapperData As EventHandler(Of NeedReportWrapperDataEventArgs)
	Public Shared Function OnNeedReportWrapperData(ByVal Sender As Object, ByVal ReportDataSources As CutOptiOnlineObjects.Reports.ReportDataSources, ByVal Parameter As NameValueTypeLst) As NeedReportWrapperDataEventArgs
		' Als Return an die aufrufende Methode zurückgeben, damit auch die im Handler gesetzten Parameter zur Verfügung stehen
		Dim e As NeedReportWrapperDataEventArgs = New NeedReportWrapperDataEventArgs(ReportDataSources, Parameter)
		' Binds to the Sub overload because e is typed as the args class, so the event is raised
		' in exactly one place.
		OnNeedReportWrapperData(Sender, e)
		Return e
	End Function
	Public Shared Sub OnNeedReportWrapperData(ByVal Sender As Object, ByVal e As NeedReportWrapperDataEventArgs)
		RaiseEvent NeedReportWrapperData(Sender, e)
	End Sub

#Region " NeedLizenzCheck "

	Public Class NeedLizenzCheckEventArgs
		Inherits EventArgs

		Public ReadOnly Property UserAction As En.UserActionEnum
		''' <summary>
		''' The constructor copies the caller's items into this list, so handlers see a snapshot
		''' rather than the caller's sequence.
		''' </summary>
		Public ReadOnly Property Parameters As New List(Of Object)

		Public Sub New(UserAction As En.UserActionEnum, Parameters As IEnumerable(Of Object))
			_UserAction = UserAction
			' A Nothing sequence leaves the list empty instead of failing in AddRange.
			If Parameters IsNot Nothing Then
				Me.Parameters.AddRange(Parameters)
			End If
		End Sub

	End Class

	Public Shared Event NeedLizenzCheck As EventHandler(Of NeedLizenzCheckEventArgs)

	Public Shared Function OnNeedLizenzCheck(ByVal Sender As Object, ByVal UserAction As En.UserActionEnum, Optional ByVal Parameters As IEnumerable(Of Object) = Nothing) As NeedLizenzCheckEventArgs
		' Als Return an die aufrufende Methode zurückgeben, damit auch die im Handler gesetzten Parameter zur Verfügung stehen
		Dim e As NeedLizenzCheckEventArgs = New NeedLizenzCheckEventArgs(UserAction, Parameters)
		OnNeedLizenzCheck(Sender, e)
		Return e
	End Function

	Public Shared Sub OnNeedLizenzCheck(ByVal Sender As Object, ByVal e As NeedLizenzCheckEventArgs)
		' Handlers run one after another on the calling thread before control returns to the
		' Function overload.
		RaiseEvent NeedLizenzCheck(Sender, e)
	End Sub

#End Region

#End Region

End Class
