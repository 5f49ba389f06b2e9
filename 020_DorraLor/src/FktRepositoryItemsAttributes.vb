Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Attributes
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DorraLor.Interfaces

Partial Public Class FktRepositoryItemsAttributes
    '''<summary> Aufruf innerhalb FktColumnInfoRepositoryItem.Create(args) </summary>
    Public Shared Sub CheckCreateRepositoryItemSpezialAttributs(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs)
        ' Select Case True runs only the first check that returns True, so the order sets the
        ' priority and later checks are skipped.
        Dim Proceed As Boolean = True
        Select Case True
            Case Proceed = CheckIsFilename(e)
            Case Proceed = CheckIsHexKey(e)
            Case Proceed = CheckIsSmtpServer(e)
        End Select
    End Sub
End Class
