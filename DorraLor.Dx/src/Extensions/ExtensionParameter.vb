' Looks up a DevExpress data-access Parameter by Name in a list and returns the first match.
Imports DevExpress.Utils
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.DataAccess

Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Windows.Forms

Namespace Extensions

Public Module ExtensionParameter
    <Extension()> _
    Public Function ItemByName(Items As List(Of Parameter), Name As String) As Parameter
        ' A Nothing list ends the function with its default return value, Nothing, which is the
        ' same result as no match.
        If Items Is Nothing Then Exit Function
        For Each p In Items
            If p.Name = Name Then Return p
        Next
        Return Nothing
    End Function

End Module

End Namespace
