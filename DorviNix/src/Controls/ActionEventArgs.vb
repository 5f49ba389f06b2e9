' Carries a data type and action type to handlers, which may set Handled; only this assembly
' constructs it.
Namespace Controls
Public Class ActionEventArgs
	Inherits EventArgs

	Public ReadOnly DataType As DataTypeEnum
	Public ReadOnly ActionType As ActionTypeEnum
	Public Property Handled As Boolean

	Friend Sub New(DataType As DataTypeEnum, ActionType As ActionTypeEnum)
		Me.DataType = DataType
		Me.ActionType = ActionType
	End Sub
End Class
End Namespace
