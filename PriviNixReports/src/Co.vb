''' <summary>
''' Holds two shared string constants, a description text and a category name.
''' </summary>
Friend Class Co
    Public Const Beschr As String = "DorraLor - Packmuster"
    Public Const Category As String = "DorraLor"

End Class
