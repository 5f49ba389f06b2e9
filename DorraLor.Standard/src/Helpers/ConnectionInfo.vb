' Holds a connection string and a string array, and loads them from an XML file through FktXml.
' The generic overload lets a derived type be loaded as itself.
Namespace Helpers
<Serializable()>
Public Class ConnectionInfo
    Public Property ConnectionString As String
    Public Property ConnectionKeyComboValues As String()

    Public Shared Function FromFilename(ByVal FullFilename As String) As ConnectionInfo
        Return ConnectionInfo.FromFilename(Of ConnectionInfo)(FullFilename)
    End Function

    Public Shared Function FromFilename(Of T As {New, ConnectionInfo})(ByVal FullFilename As String) As T
        Return FktXml.ObjectLoadFromXmlFile(Of T)(FullFilename, En.ModeError.ThrowError, Nothing, Nothing)
    End Function

End Class

End Namespace
