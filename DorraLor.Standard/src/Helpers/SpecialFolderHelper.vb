' Maps an Environment.SpecialFolder to its real path and to a "{Name}" placeholder. It can then
' turn a path that starts with the placeholder into a full path under that folder.
Option Strict On
Option Explicit On

Imports DorraLor.Extensions

Namespace Helpers
Public Class SpecialFolderHelper
    Public Property SpecialFolder() As Environment.SpecialFolder

    Public ReadOnly Property Folder() As String
        Get
            ' GetFolderPath returns an empty string when the folder does not exist on this system.
            Return Environment.GetFolderPath(SpecialFolder)
        End Get
    End Property

    Public ReadOnly Property PlaceHolder() As String
        Get
            Return "{" & SpecialFolder.ToString & "}"
        End Get
    End Property

    Public Sub New(ByVal SpecialFolder As Environment.SpecialFolder)
        Me.SpecialFolder = SpecialFolder
    End Sub

    Public Function ReplaceStartPath(ByVal Folder As String) As String
        Return RplPathStart(Folder, PlaceHolder, Me.Folder)
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("{0} - {1}", SpecialFolder.ToString, Folder)
    End Function

    Public Function RplPathStart(ByVal Path As String, ByVal Find As String, ByVal Replace As String) As String
        ' The match ignores case, so "{mydocuments}\a.txt" is expanded as well. Leading
        ' backslashes left after the placeholder are removed, because Path.Combine returns its
        ' second part alone when that part is rooted. Paths without the placeholder are returned
        ' as given.
        If Path.StartsWith(Find, StringComparison.OrdinalIgnoreCase) Then
            Path = Text_Ohne_Links(Path, Find.Length)
            RemoveCharsRef(Path, "\", True, True)

            RemoveCharsRef(Replace, "\", False, True)
            Path = IO.Path.Combine(Replace, Path)
        End If

        Return Path
    End Function
End Class
End Namespace
