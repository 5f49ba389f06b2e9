' Form class that inherits fBaseDx and declares no members here.
Imports DorraLor.Dx.Forms


Namespace Xpo.WinForms.Forms
Public Class fQueryDesigner
    Inherits fBaseDx

End Class
End Namespace
