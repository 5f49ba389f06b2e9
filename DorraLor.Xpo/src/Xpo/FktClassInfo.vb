' Looks up XPO metadata for persistent classes: the table name, the column a persistent property
' maps to, and the XPClassInfo itself, each read from a ReflectionDictionary created anew per
' call.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata

Namespace Xpo
    Public Class FktClassInfo

        Public Shared Function GetDbTableName(Of T As PersistentBase)() As String
            Dim xpCI As XPClassInfo = GetXPClassInfo(Of T)()

            Return xpCI.TableName
        End Function

        Public Shared Function GetDbFieldName(Of T As PersistentBase)(ByVal PropertyName As String) As String
            Dim xpCI As XPClassInfo = GetXPClassInfo(Of T)()
            ' MappingField is the database column name, which may differ from the property name
            ' when the member is mapped explicitly.
            Dim mi As XPMemberInfo = xpCI.GetPersistentMember(PropertyName)

            Return mi.MappingField
        End Function

        Public Shared Function GetXPClassInfo(Of T As PersistentBase)() As XPClassInfo
            Return GetXPClassInfo(GetType(T))
        End Function
        Public Shared Function GetXPClassInfo(ByVal PersistentBaseType As Type) As XPClassInfo
            ' A fresh dictionary on each call, so no class info is cached between calls.
            Dim dic As New ReflectionDictionary
            Return dic.GetClassInfo(PersistentBaseType)
        End Function

    End Class
End Namespace
