' Declares HK, a module-level constant holding the double-quote character.
Namespace Co
	Module mCo
		Public Const HK As Char = """"C
	End Module
End Namespace
