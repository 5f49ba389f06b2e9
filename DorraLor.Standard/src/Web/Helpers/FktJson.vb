' Deserializes JSON into a requested type with System.Text.Json, turning a null result into an
' exception that names the type.
Imports System.Text.Json

Namespace Web.Helpers

    Public Class FktJson

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

#Region "Methods"

        ''' <summary>
        ''' Liesst das Json und prüft selbiges
        ''' </summary>
        Public Shared Function DeserializeJson(Of tResult)(Content As String) As tResult
            ' No naming policy, so JSON keys must match the .NET property names as declared.
            Dim serializeoptions = New JsonSerializerOptions() With {
                .PropertyNamingPolicy = Nothing
            }
            Dim deserialized = JsonSerializer.Deserialize(Of tResult)(Content, serializeoptions)
            ' For example, the content "null" yields Nothing and lands here; malformed JSON throws
            ' from Deserialize instead.
            If deserialized Is Nothing Then Throw New Exception(String.Format("Ergebnis vom Typ '{0}' konnte nicht gelesen werden.", GetType(tResult).Name))
            Return deserialized
        End Function

#End Region 'Methods

    End Class

End Namespace
