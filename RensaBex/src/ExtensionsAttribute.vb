' Adds a GetFirstAttribute extension to PropertyInfo that returns the first attribute of type T,
' or Nothing when none is applied or the lookup throws any exception.
Imports System.Linq
Imports System.Reflection
Imports System.Runtime.CompilerServices

''' <summary>
''' Extensions von System.Reflection.PropertyInfo
''' </summary>
Module ExtensionsAttribute

#Region "Attribute"

    <Extension>
    Public Function GetFirstAttribute(Of T As System.Attribute)(PropertyInfo As PropertyInfo) As T
        Try

            Return PropertyInfo.GetCustomAttributes(Of T)().FirstOrDefault()
        Catch ex As Exception
        End Try

        Return Nothing
    End Function

#End Region

End Module
