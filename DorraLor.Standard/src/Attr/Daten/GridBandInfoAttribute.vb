' Attribute describing a grid band that can be put on classes or properties, more than once per
' target. GetCaptionReal falls back to Name when Caption is empty, so a band created with only a
' name still shows that name as its caption.
Imports DorraLor.En

Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Class Or AttributeTargets.Property, Inherited:=True, AllowMultiple:=True)> _
Public Class GridBandInfoAttribute
    Inherits Attribute

    Public Sub New()
    End Sub

    ''' <summary> On a property: the band it stands in and its row there. </summary>
    Public Sub New(Name As String)
        Me.Name = Name
    End Sub

    Public Property GBRow As Integer

    Public Property Width As Integer = -1
    Public Property Name As String = ""

    Public Property Caption As String = ""
    Public Property Tooltip As String = ""
    Public Property Fixed As En.Dx.FixedStyle = En.Dx.FixedStyle.None

    Public Function GetCaptionReal() As String
        Return If(Caption = "", Name, Caption)
    End Function

End Class
End Namespace
