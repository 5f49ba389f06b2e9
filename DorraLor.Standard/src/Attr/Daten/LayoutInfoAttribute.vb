' Property attribute with a single tri-state setting, AutoSize, which starts at
' DefaultBoolean.Default.
Imports DorraLor.En.Dx
Imports DorraLor.En

Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class LayoutInfoAttribute
    Inherits Attribute

    Public Sub New()
    End Sub

    Public Property AutoSize As DefaultBoolean = DefaultBoolean.[Default]

End Class
End Namespace
