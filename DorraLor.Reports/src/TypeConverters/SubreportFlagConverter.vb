' Gives a string property a drop-down of subreport flags. Both the list and whether it is
' exclusive come from raising GlobalEventsControls.OnGlobalNeedSubReportFlags. Each call builds
' new arguments with the current designer context and raises the event again, so the host decides
' the list case by case.
Imports System.ComponentModel.TypeConverter
Imports System.ComponentModel
Imports System.Security.Permissions

Namespace TypeConverters
	<PermissionSetAttribute(SecurityAction.Demand, Name:="FullTrust")>
	Public Class SubreportFlagConverter
		Inherits StringConverter

		Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
			Return True
		End Function

		Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
			' The same EventTyp value is used as in GetStandardValues, so a handler cannot tell
			' the two requests apart by type.
			Dim e = New GlobalEventsControls.NeedSubReportFlagsEventArgs(context, GlobalEventsControls.NeedSubReportFlagsEventArgs.EventTyp.FlagConverterGetStandardValues)
			GlobalEventsControls.OnGlobalNeedSubReportFlags(Nothing, e)
			Return e.ValuesExclusive
		End Function

		Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
			Dim e = New GlobalEventsControls.NeedSubReportFlagsEventArgs(context, GlobalEventsControls.NeedSubReportFlagsEventArgs.EventTyp.FlagConverterGetStandardValues)
			GlobalEventsControls.OnGlobalNeedSubReportFlags(Nothing, e)
			' The host's Flags collection becomes the drop-down list as it is.
			Return New StandardValuesCollection(e.Flags)
		End Function

	End Class
End Namespace
