Namespace En
	''' <summary>
	''' None is 0, so an unassigned variable of this type holds None.
	''' </summary>
	Public Enum ModeConnectionAccess
		None
		Save
		Load
	End Enum
	Public Enum ModeSave
		Update
		Delete
	End Enum
	Public Enum ModeKeyRealEnum As Integer
		Key
		ContainerKey
		CompletePath
	End Enum
End Namespace
