' Collects the Name of each MemberInfo in input order; overloads that share a name appear more
' than once.
Imports System.Reflection

Namespace Extensions
Public Module ExtensionsMemberInfo

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetNames(MemberInfos As IEnumerable(Of MemberInfo)) As List(Of String)
        Dim Lst As New List(Of String)
        For Each MemInfo In MemberInfos
            Lst.Add(MemInfo.Name)
        Next
        Return Lst
    End Function

End Module
End Namespace
