Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.Utils.Serializing
 
Namespace Dx
Partial Public Class FktDx
    ''' <summary>
    ''' Holt BLOB-Stream und liefert Appearance zurück
    ''' </summary>
    ''' <param name="BLOB_Saved_App"></param>
    ''' <param name="appName"> zb Appearance1 oder App oder was du willst</param>
    ''' <returns></returns>
    Public Shared Function AppearanceObject_LoadFromBlob(BLOB_Saved_App As Byte(), appName As String) As AppearanceObject

        Dim App As New AppearanceObject
        ' Any failure, including a Nothing or unreadable blob, yields an AppearanceObject with
        ' default settings, so callers cannot tell it from a stored default.
        Try
            Using ms = New MemoryStream(BLOB_Saved_App)
                Dim xmlxtraserializer As New DevExpress.Utils.Serializing.XmlXtraSerializer
                ' appName must be the name used in AppearanceObject_SaveToBlob for the stored
                ' values to be read.
                xmlxtraserializer.DeserializeObject(App, ms, appName)
                ms.Close()
            End Using
        Catch ex As Exception

        Finally

        End Try


        Return App

    End Function

    ''' <summary>
    ''' Seriaziert Appearance in einen Blob-String
    ''' </summary>
    ''' <param name="App"></param>
    ''' <param name="appName"> zb Appearance1 oder App oder was du willst</param>
    ''' <returns></returns>
    Public Shared Function AppearanceObject_SaveToBlob(App As AppearanceObject, appName As String) As Byte()

        ' Stays Nothing when serialization fails, since the exception is swallowed.
        Dim Res As Byte() = Nothing
        Try
            Dim xmlxtraserializer As New DevExpress.Utils.Serializing.XmlXtraSerializer

            Using ms = New MemoryStream
                xmlxtraserializer.SerializeObject(App, ms, appName)
                Res = ms.ToArray
            End Using
        Catch ex As Exception

        End Try
        Return Res
    End Function

End Class
End Namespace
