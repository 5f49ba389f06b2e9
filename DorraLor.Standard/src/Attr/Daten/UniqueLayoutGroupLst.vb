' List of layout groups in which Add rejects duplicate keys: a group whose Key is already present
' is silently dropped. GetItemWithGroupName does the lookup by Key.
Imports DorraLor.Extensions
Imports DorraLor.Attr.Daten

Namespace Attr.Daten
Public Class UniqueLayoutGroupLst
    Inherits List(Of LayoutGroupAttribute)

    Public Sub Add(Group As LayoutGroupAttribute)
        Dim Existing = GetItemWithGroupName(Group.Key)
        If Existing Is Nothing Then
            MyBase.Add(Group)
        End If
    End Sub

    Public Function GetItemWithGroupName(GroupName As String) As LayoutGroupAttribute
        Return Me.FindFirst(Function(x) x.Key = GroupName)
    End Function

End Class
End Namespace
