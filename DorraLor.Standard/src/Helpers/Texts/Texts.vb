' Builds a dictionary of the default German UI texts, keyed by text code.
Option Strict On
Option Explicit On

Imports DorraLor.Helpers
Imports DorraLor.Settings
Imports DorraLor.Text

Namespace Helpers.Texts
Public Class Texts
    Inherits SortedDictionary(Of TextCodeEnum, String)

    ''' <summary>
    ''' Add throws if the same code is entered twice.
    ''' </summary>
    Public Sub New()
        Add(TextCodeEnum.MSG_Query, "Frage")
        Add(TextCodeEnum.MSG_Info, "Information")
        Add(TextCodeEnum.MSG_Achtung, "Achtung")
        Add(TextCodeEnum.MSG_Error, "Fehler")
        Add(TextCodeEnum.MSG_Details, "Details")
        Add(TextCodeEnum.MSG_NoExexptionText, "Kein Fehler angegeben.")

        Add(TextCodeEnum.MSG_Einst_Saved, "Einstellungen [NAME] wurden gespeichert!")
        Add(TextCodeEnum.MSG_Einst_Deleted, "Einstellungen [NAME] wurden gelöscht!")

        Add(TextCodeEnum.Word_Fuer, "für")
        Add(TextCodeEnum.Word_Settings, "Einstellungen")
    End Sub

    ''' <summary>
    ''' The lookup reads GlobalSettings.Texts, not this instance. Any code not present there fails
    ''' on lookup.
    ''' </summary>
    Public Shared Function GetText(ByVal TextCode As TextCodeEnum) As String
        Return GlobalSettings.Texts(TextCode)
    End Function
End Class
End Namespace
