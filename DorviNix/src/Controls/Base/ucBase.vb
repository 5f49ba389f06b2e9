Namespace Controls.Base
''' <summary>
''' ucBase
''' </summary>
Public Class UcBase
	Inherits DorraLor.Dx.Controls.Base.ucBaseDx

	''' <summary>
	''' InitializeComponent must run first so that the designer's components container exists before
	''' any further setup.
	''' </summary>
	Public Sub New()
		' This call is required by the designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.

	End Sub

End Class
End Namespace
