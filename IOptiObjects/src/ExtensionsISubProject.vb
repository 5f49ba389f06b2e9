' Builds a caption "M=key, P=priority" from the source's MaterialKey and PriorityFIX.
Imports System.Runtime.CompilerServices

Public Module ExtensionsISubProject

    <Extension> Public Function Caption(Pr As ISubProject) As String
        Return String.Format("M={0}, P={1}", Pr.Source.MaterialKey, Pr.Source.PriorityFIX)
    End Function

End Module
