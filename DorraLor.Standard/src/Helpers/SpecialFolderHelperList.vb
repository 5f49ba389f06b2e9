Option Strict On
Option Explicit On

Namespace Helpers
''' <summary>
''' A list of SpecialFolderHelper entries, one per Environment.SpecialFolder value, built and sorted
''' by the constructor.
''' </summary>
Public Class SpecialFolderHelperList
    Inherits List(Of SpecialFolderHelper)

    '-------------------------------------------------------------------------
    Public Function Add(ByVal SpecialFolder As Environment.SpecialFolder) As SpecialFolderHelper
        ' Wraps one enum value and returns the new helper. The same folder is not checked for
        ' twice.
        Dim Item As New SpecialFolderHelper(SpecialFolder)

        MyBase.Add(Item)

        Return Item
    End Function

    '-------------------------------------------------------------------------
    Public Sub New(ByVal TrsOnly As Boolean)
        Dim FolderList As Environment.SpecialFolder()

        If TrsOnly Then
            FolderList = New Environment.SpecialFolder() {Environment.SpecialFolder.ApplicationData, Environment.SpecialFolder.CommonDocuments, Environment.SpecialFolder.MyDocuments}
        Else
            ' Enum.GetValues returns every member of Environment.SpecialFolder, so False or the
            ' parameterless constructor lists all of them.
            FolderList = CType([Enum].GetValues(GetType(Environment.SpecialFolder)), Environment.SpecialFolder())
        End If

        For Each Item As Environment.SpecialFolder In FolderList
            Add(Item)
        Next

        ' Sorted by enum name, which sets the order of replacement in ReplaceStartPath and
        ' ReplaceValueList.
        Sort(Function(x, y) x.SpecialFolder.ToString.CompareTo(y.SpecialFolder.ToString))
    End Sub

    '-------------------------------------------------------------------------
    Public Function ReplaceStartPath(ByVal Folder As String) As String
        Dim Sf As SpecialFolderHelper

        For Each Sf In Me
            ' Each helper receives the output of the previous one, so the sorted order decides
            ' which replacement acts first.
            Folder = Sf.ReplaceStartPath(Folder)
        Next

        Return Folder
    End Function

    '-------------------------------------------------------------------------
    Public Sub New()
        ' Without an argument the list holds every special folder.
        Me.New(False)
    End Sub
End Class
End Namespace
