' Gives a DevExpress DXMenuItem a Name so it can be found by name. One constructor call sets the
' name, caption, image, group start, click handler and tag.
Namespace Dx.Helpers
Public Class DXMenuItemMitName
    Inherits DevExpress.Utils.Menu.DXMenuItem
    Public Property Name As String
    Public Sub New(Name As String, caption As String, Optional image As Drawing.Image = Nothing, Optional BeginGroup As Boolean = False, Optional [click] As EventHandler = Nothing, Optional Tag As Object = Nothing)
        MyBase.New(caption, [click])
        Me.Name = Name
        Me.Image = image
        Me.BeginGroup = BeginGroup
        Me.Tag = Tag
    End Sub
End Class
End Namespace
