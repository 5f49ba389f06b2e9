' Holds the single library setting for how parts that already exist are inserted, with None as the
' default. ToString returns an empty string, so no type name is shown for the object.
Imports DorraLor.Helpers
Imports PriviNixDatabase.En

Namespace Settings
    <Serializable>
    <ComponentModel.Description("Bibliothek")>
    Public Class SettingsLibrary
        Inherits PropertyChangedBase
#Region "LibraryDuplicateInsertMode"
        Private Const coLibraryDuplicateInsertMode = LibraryDuplicateInsertModeEnum.None
        <ComponentModel.DefaultValue(coLibraryDuplicateInsertMode)>
        <ComponentModel.Description("Einfüge-Mode für bereits vorhandene Teile")>
        Public Property LibraryDuplicateInsertMode As LibraryDuplicateInsertModeEnum = coLibraryDuplicateInsertMode
#End Region

        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class
End Namespace
