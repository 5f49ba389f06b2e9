' Property attribute holding file dialog settings: a key, a title, a filter and its index (default
' 1), a dialog mode defaulting to FileOpen, and whether to show a file-open button.
Imports DorraLor.En

Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class IsFilenameAttribute
    Inherits Attribute

    Sub New()
    End Sub

    Public Property Key As String = ""
    Public Property Titel As String = ""
    Public Property Filter As String = ""
    Public Property FilterIndex As Integer = 1
    Public Property FileDialogMode As FileDialogMode = FileDialogMode.FileOpen
    Public Property ShowFileOpenButton As Boolean = False
End Class
End Namespace
