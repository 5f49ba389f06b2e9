Namespace Controls.Base
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcBase
	Inherits DorraLor.Dx.Controls.Base.ucBaseDx

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	' Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	' Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	' Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		components = New ComponentModel.Container()
		AutoScaleMode = AutoScaleMode.Font
		ClientSize = New Size(800, 450)
	End Sub

End Class
End Namespace
