' Class attribute recording a ModeFormShow value and whether several MDI instances are allowed;
' the two-argument constructor chains to the first, then overrides AllowMultiMdi.
Namespace Attributes
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)> Public Class OpenFormInfo
    Inherits Attribute

    Public ModeOpenForm As DorraLor.En.ModeFormShow
    Public AllowMultiMdi As Boolean = True

    Public Sub New(ModeOpenForm As DorraLor.En.ModeFormShow)
        Me.ModeOpenForm = ModeOpenForm
    End Sub
    Public Sub New(ModeOpenForm As DorraLor.En.ModeFormShow, Optional AllowMultiMdi As Boolean = True)
        Me.New(ModeOpenForm)
        Me.AllowMultiMdi = AllowMultiMdi
    End Sub
End Class
End Namespace
