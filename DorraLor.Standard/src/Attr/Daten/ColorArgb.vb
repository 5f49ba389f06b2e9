' Attribute holding background and foreground colours as ARGB integers, each paired with a Use
' flag that defaults to False.
Imports System.Drawing

Namespace Attr.Daten
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)> Public Class ColorArgb
    Inherits Attribute
    Public Property BackColorArgb As Integer = -1 'Color.White.ToArgb
    Public Property BackColorUse As Boolean = False
    Public Property ForeColorArgb As Integer = Color.Black.ToArgb
    Public Property ForeColorUse As Boolean = False

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Sets only the two colour values; both Use flags stay False unless set separately.
    ''' </summary>
    Public Sub New(BackColorArgb As Integer, ForeColorArgb As Integer)
        Me.BackColorArgb = BackColorArgb
        Me.ForeColorArgb = ForeColorArgb
    End Sub
End Class
End Namespace
