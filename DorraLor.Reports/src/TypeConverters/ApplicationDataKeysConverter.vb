' Fills the drop-down of connection keys, used by ApplicationSqlDataSource.Key, by asking the host
' through GlobalEvents.OnNeedConnectionKeys each time the list is built.
Imports System.ComponentModel
Imports System.Security.Permissions

Namespace TypeConverters
	<PermissionSetAttribute(SecurityAction.Demand, Name:="FullTrust")>
	Public Class ApplicationDataKeysConverter
		Inherits DorraLor.TypeConverter.ConverterFuerTextAuswahlListe

		Public Sub New()
			' By default the list is exclusive, so only keys the host returns can be chosen.
			StandardValuesSindExclusive = True
		End Sub

		Public Property StandardValuesSindExclusive As Boolean

		Public Overrides Function HoleTexte(context As ITypeDescriptorContext) As IEnumerable(Of String)
			' The keys are fetched again on each call, with nothing cached, so they always reflect
			' what the host currently reports.
			Dim e = Global.DorraLor.GlobalEvents.OnNeedConnectionKeys(Me)
			Return e.ConnectionKeys
		End Function

		Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
			Return StandardValuesSindExclusive
		End Function

	End Class
End Namespace
