' Labels a setting property with a caption and a MustClone flag, which defaults to True; ToString
' gives "Name (True)" for caption "Name".
Namespace Attributes
<AttributeUsage(AttributeTargets.Property)> Public Class SettingProp
    Inherits Attribute

    Public ReadOnly Property Caption As String
    Public ReadOnly Property MustClone As Boolean

    Public Overrides Function ToString() As String
        Return Caption & " (" & MustClone.ToString & ")"
    End Function

    Public Sub New(Caption As String, Optional MustClone As Boolean = True)
        Me._Caption = Caption
        Me._MustClone = MustClone
    End Sub
End Class
End Namespace
