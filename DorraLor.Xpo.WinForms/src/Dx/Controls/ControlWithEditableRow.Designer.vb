Namespace Dx.Controls
Partial Class ControlWithEditableRow
	Inherits Base.ucBaseDx

	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'ControlWithEditableRow
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.Name = "ControlWithEditableRow"
		Me.Size = New System.Drawing.Size(398, 217)
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
