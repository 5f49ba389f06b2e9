' Maps MessageBox enum values to the dialog results their buttons produce and to matching system
' icons; values not handled throw ArgumentException.
Namespace WinForms
	Public Class FktIcons

		Public Shared Function MessageBoxButtonsToDialogResults(buttons As MessageBoxButtons) As DialogResult()
			' Results follow the order in the enum name, e.g. YesNoCancel gives Yes, No, Cancel.
			Select Case buttons
				Case MessageBoxButtons.OK
					Return New DialogResult() {DialogResult.OK}
				Case MessageBoxButtons.OKCancel
					Return New DialogResult() {DialogResult.OK, DialogResult.Cancel}
				Case MessageBoxButtons.AbortRetryIgnore
					Return New DialogResult() {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
				Case MessageBoxButtons.RetryCancel
					Return New DialogResult() {DialogResult.Retry, DialogResult.Cancel}
				Case MessageBoxButtons.YesNo
					Return New DialogResult() {DialogResult.Yes, DialogResult.No}
				Case MessageBoxButtons.YesNoCancel
					Return New DialogResult() {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
			End Select
			Throw New ArgumentException("buttons")
		End Function

		Public Shared Function GetAssociatedIcon(icon As MessageBoxIcon) As Icon
			' Hand and Stop share Error's value, and Exclamation shares Warning's; Asterisk shares
			' Information's. None gives Nothing rather than throwing.
			Select Case icon
				Case MessageBoxIcon.None
					Return Nothing
				Case MessageBoxIcon.Error
					Return SystemIcons.[Error]
				Case MessageBoxIcon.Information
					Return SystemIcons.Information
				Case MessageBoxIcon.Warning
					Return SystemIcons.Exclamation
				Case MessageBoxIcon.Question
					Return SystemIcons.Question
			End Select
			Throw New ArgumentException("icon")
		End Function
	End Class
End Namespace
