' A typed list of TreeNode objects that adds no members of its own.
Imports System.Windows.Forms

Namespace Helps
Public Class CTreeNodes : Inherits List(Of TreeNode)

End Class
End Namespace
