' Turns member sequences into string arrays and finds attributes on a member by type. The
' attribute lookups accept any attribute whose class is the requested type or derives from it. The
' generic overloads pass GetType(tAtt) to the Type-based ones and convert the result.
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports System.Runtime.CompilerServices
Namespace Extensions
Public Module ExtensionsMemberInfos


    <Extension()>
    Public Function HoleNamen(MemberInfos As IEnumerable(Of MemberInfo)) As String()
        ' An empty sequence gives LastIndex -1, and Dim retvalue(-1) creates a zero-length array,
        ' so the loop is skipped and an empty array is returned.
        Dim LastIndex = MemberInfos.Count - 1
        Dim retvalue(LastIndex) As String
        For c = 0 To LastIndex
            retvalue(c) = MemberInfos.ElementAtOrDefault(c).Name
        Next

        Return retvalue
    End Function

    <Extension()>
    Public Function HoleNameValues(PropertyInfos As IEnumerable(Of PropertyInfo), Ob As Object, Optional Limiter As String = "=") As String()
        Dim LastIndex = PropertyInfos.Count - 1
        Dim retvalue(LastIndex) As String
        For c = 0 To LastIndex
            Dim Value As String = ""
            ' When Ob is Nothing no getter runs, and each entry is the name plus Limiter with an
            ' empty value. For example, a property Age holding 5 gives "Age=5" with the default
            ' Limiter.
            If Ob IsNot Nothing Then
                Dim n = PropertyInfos.ElementAtOrDefault(c).GetValue(Ob)
                If n IsNot Nothing Then Value = n.ToString
            End If

            retvalue(c) = PropertyInfos.ElementAtOrDefault(c).Name & Limiter & Value
        Next

        Return retvalue
    End Function

    <Extension()>
    Public Function GetFirstCustomAttribute(Of tAtt As Attribute)(Value As MemberInfo, AuchInherit As Boolean) As tAtt
        Return CType(Value.GetFirstCustomAttribute(GetType(tAtt), AuchInherit), tAtt)
    End Function

    <Extension()>
    Public Function GetFirstCustomAttribute(Value As MemberInfo, AttributeType As Type, AuchInherit As Boolean) As Attribute
        Dim att() = Value.GetCustomAttributes(AuchInherit)
        For Each ob In att
            If ob IsNot Nothing Then
                ' IsAssignableFrom lets a derived attribute class match its base type. The first
                ' match in the order GetCustomAttributes returns wins, and no match yields
                ' Nothing.
                If AttributeType.IsAssignableFrom(ob.GetType) Then
                    Return DirectCast(ob, Attribute)
                End If
            End If
        Next
        Return Nothing
    End Function

    <Extension()>
    Public Function GetCustomAttributes(Of tAtt As Attribute)(Value As MemberInfo, AuchInherit As Boolean) As List(Of tAtt)
        ' The call is qualified with the module name because MemberInfo's own
        ' GetCustomAttributes(Type, Boolean) instance method would otherwise take precedence over
        ' this extension and return Object() instead of List(Of Attribute).
        Dim at As List(Of Attribute) = ExtensionsMemberInfos.GetCustomAttributes(Value, GetType(tAtt), AuchInherit)
        Return at.ToListOfT(Of tAtt)
    End Function

    <Extension()>
    Public Function GetCustomAttributes(Value As MemberInfo, AttributeType As Type, AuchInherit As Boolean) As List(Of Attribute)
        Dim att() = Value.GetCustomAttributes(AuchInherit)
        Dim retvalue As New List(Of Attribute)
        For Each ob In att
            If ob IsNot Nothing Then
                If AttributeType.IsAssignableFrom(ob.GetType) Then
                    retvalue.Add(DirectCast(ob, Attribute))
                End If
            End If
        Next
        Return retvalue

    End Function

End Module
End Namespace
