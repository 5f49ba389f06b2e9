' Holds two shared registries, a CreatedControlLst and a BindableControlTypes. Each is created on
' its first read and returned as the same instance on later reads.
Imports System.ComponentModel
Imports DorraLor.Helpers
Imports DorraLor.Lists

Namespace WinForms
Public Class GlobalSettings
	
	Private Shared _CreatedControls As CreatedControlLst
	Public Shared ReadOnly Property CreatedControls As CreatedControlLst
		Get
			' Nothing is built until a caller first reads the property.
			If _CreatedControls Is Nothing Then
				_CreatedControls = New CreatedControlLst
			End If
			Return _CreatedControls
		End Get
	End Property
	
	Private Shared _BindableControlTypes As BindableControlTypes
	Public Shared ReadOnly Property BindableControlTypes As BindableControlTypes
		Get
			If _BindableControlTypes Is Nothing Then
				_BindableControlTypes = New BindableControlTypes
			End If
			Return _BindableControlTypes
		End Get
	End Property
	
End Class
End Namespace
