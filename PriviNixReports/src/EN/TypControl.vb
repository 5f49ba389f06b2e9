' Distinguishes the two ways a package control delivers its output; Do_BeforePrint clears child
' controls only for XRControls.
Namespace EN
Public Enum TypControl As Integer
    XRImage = 0
    XRControls = 1
End Enum

End Namespace
