' Pairs a Project with a package id and resolves the package on demand. Get_Package looks the id
' up in Project.Result.Packages and throws an exception naming the id when Project is Nothing or
' the lookup returns Nothing, so it never returns Nothing.
Imports System.ComponentModel
Imports IOptiObjects
Imports RensaBex.OptiObjects

<Serializable, TypeConverter(GetType(ExpandableObjectConverter))>
Public Class DrawObjekt

    <Description("Project der Optimierung")>
    Public Property Project() As Project
    <Description("ID des Packmusters")>
    Public Property PackageId() As Integer

    Sub Init(Project As Project, PackageId As Integer)
        Me.Project = Project
        Me.PackageId = PackageId
    End Sub
    Function Get_Package() As Package
        Dim Pr As Project = Project
        Dim Ret As Package = Nothing
        If Pr IsNot Nothing Then
            Ret = Pr.Result.Packages.ItemById(Me.PackageId)
        End If
        If Ret Is Nothing Then Throw New Exception("Not found: PackageId=" & PackageId.ToString)
        Return Ret
    End Function

End Class
