' Defines enumerations for the connection direction, the save action and how a layout key is
' formed; most key names are aliases of three values.
Namespace En
	''' <summary>
	''' None is 0, so an unset field of this type means neither save nor load.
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
	''' <summary>
	''' Key is 0, ContainerKey 1 and CompletePath 2; aliases share these values, so comparisons
	''' treat them alike and ToString may return any sharing name.
	''' </summary>
	Public Enum ModeKeyRealEnum As Integer
		Key
		ContainerKey
		CompletePath
		' Names the designers use: the key is built from AutoLayout.Key (plus Zusatz) ...
		All = Key
		allay = Key
		Auto = Key
		AutoLayoutBp = Key
		Behm = Key
		Code = Key
		ComponentName = Key
		Control = Key
		ControlNames = Key
		Ctrl = Key
		[Default] = Key
		EIB = Key
		Empty = Key
		enSkipUsingModeKeyFromLayoutProvider = Key
		enTagKennung = Key
		everytime = Key
		Exclude = Key
		Filled = Key
		FormLayout = Key
		Form_RegKey = Key
		ge2 = Key
		Grid = Key
		Include = Key
		Label = Key
		MKeyName = Key
		MKRReal = Key
		ModeName = Key
		MostlyTopAndWidth = Key
		Name = Key
		NoKey = Key
		NONE = Key
		[Not] = Key
		OberesLayout = Key
		Ohne = Key
		OnlyRead = Key
		Pixel = Key
		[Public] = Key
		Real = Key
		RealKey = Key
		SerialNo = Key
		SetupKey = Key
		Shift = Key
		Size = Key
		Standard = Key
		StandardFromConfig = Key
		Sub_RegKey = Key
		Suffix = Key
		TableLayout = Key
		tKleinsteWerte = Key
		tNIX = Key
		UseValue = Key
		[Using] = Key
		' ... from the container's name and Key
		ParentKey = ContainerKey
		' ... from the whole parent path
		ModeDocPatternRecursive = CompletePath
	End Enum
End Namespace
