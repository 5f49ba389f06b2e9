Option Strict On
Option Explicit On

Imports DorraLor.Attr.Daten
Imports System.ComponentModel.DataAnnotations

Namespace Helpers
''' <summary>
''' Alias/path pairs, filled with the ApplicationData, CommonDocuments and MyDocuments placeholders,
''' sorted by name.
''' </summary>
Public Class ReplaceValueList
    Inherits List(Of ReplaceValue)

    '-------------------------------------------------------------------------
    Public Sub New()
        ' Passing True limits the list to three folders, so the list starts with three pairs in
        ' the helper list's sorted order. The Add called below is this class's own overload, which
        ' wraps each PlaceHolder/Folder pair in a ReplaceValue.
        Dim Helpers As New SpecialFolderHelperList(True)
        For Each Helper As SpecialFolderHelper In Helpers
            Add(Helper.PlaceHolder, Helper.Folder)
        Next
    End Sub

    '-------------------------------------------------------------------------
    Public Function Add(ByVal ValueToFind As String, ByVal ValueReplace As String) As ReplaceValue
        ' No check for duplicates is made, so the same alias can be added twice and both entries
        ' are then applied in list order.
        Dim Item As New ReplaceValue(ValueToFind, ValueReplace)

        MyBase.Add(Item)

        Return Item
    End Function

    '-------------------------------------------------------------------------
    Public Function GetChangedToFolderWithPlaceHolders(ByVal PathWithOutPlaceHolders As String) As String
        Dim path As String = PathWithOutPlaceHolders
        ' An empty or Nothing path is returned unchanged.
        If path <> "" Then
            For Each ListItem In Me
                ' The arguments are the reverse of GetChangedToFolderReal: ValueReplace is passed
                ' first and ValueToFind second, so the real folder gives way to the alias. Case is
                ' ignored, and each entry works on the result of the previous one.
                path = FktString.Replace(path, ListItem.ValueReplace, ListItem.ValueToFind, StringComparison.OrdinalIgnoreCase)
            Next
        End If

        Return path
    End Function

    '-------------------------------------------------------------------------
    Public Function GetChangedToFolderReal(ByVal PathWithPlaceHolders As String) As String
        Dim Path As String = PathWithPlaceHolders

        If Path <> "" Then
            For Each ListItem In Me
                ' ValueToFind is passed first and ValueReplace second, with the same
                ' case-insensitive comparison. The entries run one after another in list order, so
                ' an earlier replacement can change what a later entry finds.
                Path = FktString.Replace(Path, ListItem.ValueToFind, ListItem.ValueReplace, StringComparison.OrdinalIgnoreCase)
            Next
        End If

        Return Path
    End Function
End Class

''' <summary>
''' One alias/path pair of the list. The ColumnInfo and Display attributes caption the two columns
''' "Alias" and "Pfad".
''' </summary>
Public Class ReplaceValue
    '****************************************************************************************
#Region "ColumnInfos"
    <ColumnInfo()> _
    <Display(Name:="Alias")> _
    Public Property ValueToFind() As String

    <ColumnInfo()> _
    <Display(Name:="Pfad")> _
    Public Property ValueReplace() As String
#End Region

    '****************************************************************************************
#Region "Lifecylce"
    Sub New(ByVal ValueToFind As String, ByVal ValueReplace As String)
        Me.ValueToFind = ValueToFind
        Me.ValueReplace = ValueReplace
    End Sub
#End Region

    '****************************************************************************************
#Region "ToString"
    Public Overrides Function ToString() As String
        ' For example, alias "A" with path "B" gives "A - B".
        Return String.Format("{0} - {1}", ValueToFind, ValueReplace)
    End Function
#End Region
End Class
End Namespace
