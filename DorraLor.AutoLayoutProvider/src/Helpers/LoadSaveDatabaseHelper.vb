Imports DorraLor.Extensions

Namespace Helpers
''' <summary>
''' The base class has no storage. HasDatabase returns False, so loading, saving and deleting do
''' nothing until a subclass overrides it.
''' </summary>
Public Class LoadSaveDatabaseHelper
    Public Overridable Function GetConnectionInfo(ByVal Item As Helpers.cUseComponent) As String
        Return ""
    End Function

    Public Overridable Function HasDatabase(ByVal Item As Helpers.cUseComponent) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The stored blob for Key, or Nothing. Called only when HasDatabase is True; the host's
    ''' subclass reads its store (e.g. the table tbUserLayout).
    ''' </summary>
    Public Overridable Function LoadLayoutBlobToDb(ByVal Item As Helpers.cUseComponent, ByVal Key As String) As Byte()
        Return Nothing
    End Function

    ''' <summary>
    ''' Inserts or replaces the blob for Key. Called only when HasDatabase is True.
    ''' </summary>
    Public Overridable Sub SaveLayoutBlobToDb(ByVal Item As Helpers.cUseComponent, ByVal Key As String, ByVal Blob As Byte())
    End Sub

    ''' <summary>
    ''' Removes the blob for Key; True when one was removed. Called only when HasDatabase is True.
    ''' </summary>
    Public Overridable Function DeleteLayoutBlobInDb(ByVal Item As Helpers.cUseComponent, ByVal Key As String) As Boolean
        Return False
    End Function

    Public Overridable Sub DoInfo(ByVal UseComponent As Helpers.cUseComponent)
        Dim Str As String = ""
        Str.ThRefPrae("Caption=", UseComponent.AutoLayout.Caption, "", vbNewLine)
        Str.ThRefPrae("Key=", UseComponent.KeyReal, "", vbNewLine)
        Str.ThRefPrae("ConnectionInfo=", UseComponent.AutoLayout.ConnectionInfo, "", vbNewLine)
        Str.ThRefPrae("Connection:", Me.GetConnectionInfo(UseComponent), vbNewLine, vbNewLine)
        ' The info box is owned by the provider's container control.
        MessageBox.Show(UseComponent.Provider.ContainerControl, Str, "Info")
    End Sub

End Class
End Namespace
