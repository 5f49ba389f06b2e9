' Forwards the BeforePrint events of every control in a report, including the controls of its
' subreports, to one BeforePrint event. The constructor subscribes to all controls of the root
' report recursively. When a subreport control prints, the controls of its ReportSource are
' subscribed at that point. XRControlInfoLst records controls that already have a handler, so none
' is subscribed twice.
Imports OurReports = DorraLor.Reports
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing

Namespace Helpers

	Public Class CreateXRControlEventHelper

		Public XRControlLst As New XRControlInfoLst
		Public Event BeforePrint As EventHandler(Of PrintEventArgs)
		Private WithEvents _RootReport As XtraReport
		Public Property RootReport As XtraReport
			Get
				Return _RootReport
			End Get
			Private Set(value As XtraReport)
				_RootReport = value
			End Set
		End Property

		Public Sub New(RootReport As XtraReport)
			Me.RootReport = RootReport
			Call AddHandlerForReport(Me.RootReport)
		End Sub
		Private Sub BeforePrintHandler(sender As Object, e As PrintEventArgs)
			' This is raised before subreport handling, so listeners see the subreport control's
			' own event before its inner controls are hooked.
			RaiseEvent BeforePrint(sender, e)
			Dim x As XRControl = DirectCast(sender, XRControl)
			Dim tControl = x.GetType()
			Select Case True
				Case GetType(XRSubreport).IsAssignableFrom(tControl)
					Dim Subreport As XRSubreport = CType(x, XRSubreport)
					' A subreport's inner controls are hooked only when the subreport prints, from
					' its ReportSource at that moment.
					AddHandlerForReport(Subreport.ReportSource)
			End Select
		End Sub
		Private Sub AddHandlerForReport(XrReport As XtraReport)
			Dim x = OurReports.FktReports.GetAllControls(XrReport, True)
			For Each XRControl In x
				' If a subreport prints more than once, its controls are already listed and are
				' skipped, so BeforePrint is not forwarded twice.
				If XRControlLst.ItemForXRControl(XRControl) IsNot Nothing Then Continue For
				AddHandler XRControl.BeforePrint, AddressOf BeforePrintHandler
				XRControlLst.Add(XRControl)
			Next
		End Sub

		Public Class XRControlInfoLst
			Inherits List(Of XRControlInfo)

			Public Overloads Sub Add(XRControl As XRControl)
				If ItemForXRControl(XRControl) Is Nothing Then
					MyBase.Add(New XRControlInfo(XRControl))
				End If
			End Sub
			''' <summary>
			''' This is a linear search by reference identity, so the cost grows with the number of
			''' tracked controls.
			''' </summary>
			Public Function ItemForXRControl(XRControl As XRControl) As XRControlInfo
				For Each I In Me
					If I.XRControl Is XRControl Then Return I
				Next
				Return Nothing
			End Function

		End Class

		Public Class XRControlInfo

			Public Property XRControl As XRControl
			Public Sub New(XRControl As XRControl)
				Me.XRControl = XRControl
			End Sub
			Public Overrides Function ToString() As String
				Return XRControl.Name
			End Function
		End Class
	End Class
End Namespace
