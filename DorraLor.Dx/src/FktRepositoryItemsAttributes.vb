' Picks a special editor for a column from marker attributes on its property. The checks run in a
' fixed order (filename, hex key, mail server), and the first one whose attribute is present sets
' e.RepositoryItem. The remaining checks are then not called. A check whose attribute is missing
' returns False without touching the args, so a column with none of these attributes keeps
' whatever editor it already had.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Attributes
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DorraLor.Interfaces

Partial Public Class FktRepositoryItemsAttributes
    '''<summary> Aufruf innerhalb FktColumnInfoRepositoryItem.Create(args) </summary>
    Public Shared Sub CheckCreateRepositoryItemSpezialAttributs(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs)
        Dim Proceed As Boolean = True
        ' Proceed stays True, so Select Case True stops at the first check that returns True.
        Select Case True
            Case Proceed = CheckIsFilename(e)
            Case Proceed = CheckIsHexKey(e)
            Case Proceed = CheckIsSmtpServer(e)
        End Select
    End Sub

    ''' <summary>A property with IsFilenameAttribute gets a filename editor set up from the attribute.</summary>
    Private Shared Function CheckIsFilename(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs) As Boolean
        ' Only the first IsFilenameAttribute is used if several are present.
        Dim Att = e.ColumnInfo.AllAttributes.OfType(Of Attr.Daten.IsFilenameAttribute).FirstOrDefault
        If Att Is Nothing Then Return False
        ' Key, title, filter, filter index and dialog mode are copied from the attribute when the
        ' editor is created.
        Dim Rpi As New Dx.Controls.Repository.RepositoryItemFilenameEdit With {.Key = Att.Key, .Titel = Att.Titel, .Filter = Att.Filter, .FilterIndex = Att.FilterIndex, .FileDialogMode = Att.FileDialogMode}
        ' The open button is added only when the attribute asks for it.
        If Att.ShowFileOpenButton Then Rpi.AddButtonFileOpen()
        e.RepositoryItem = Rpi
        Return True
    End Function

    ''' <summary>A property with IsHexKeyAttribute gets a hex-key editor of the attribute's key size.</summary>
    Private Shared Function CheckIsHexKey(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs) As Boolean
        Dim Att = e.ColumnInfo.AllAttributes.OfType(Of Attr.Daten.IsHexKeyAttribute).FirstOrDefault
        If Att Is Nothing Then Return False
        ' The key size comes straight from the attribute and is not checked here.
        e.RepositoryItem = New Dx.Controls.Repository.RepositoryItemHexKeyEdit With {.KeySize = Att.KeySize}
        Return True
    End Function

    ''' <summary>A property with IsSmtpServerAttribute gets a mail-server editor.</summary>
    Private Shared Function CheckIsSmtpServer(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs) As Boolean
        ' Only the presence of the attribute matters; it carries no settings into the editor.
        If Not e.ColumnInfo.AllAttributes.OfType(Of Attr.Daten.IsSmtpServerAttribute).Any Then Return False
        e.RepositoryItem = New Dx.Controls.Repository.RepositoryItemSmtpServerEdit
        Return True
    End Function
End Class
