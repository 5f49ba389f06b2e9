' Settings object bound to the INI file passed to its constructor, with one attributed property,
' FilenameConnections.
Namespace IniFiles
Public Class IniInhalteConnections
    Inherits IniInhalte

    Const SEC As String = "Connections"

    <InIni(SEC, "", "", True, "", -1, False, True)>
    Public Property FilenameConnections As String

    Public Sub New(FilenameINI As String)
        Filename = FilenameINI
    End Sub
End Class
End Namespace
