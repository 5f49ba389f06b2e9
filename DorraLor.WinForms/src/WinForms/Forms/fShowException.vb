' Shows an exception to the user in two stages: ShowExMsgBox asks in a Yes/No error box whether
' details are wanted and, on Yes, calls Show_EX, which fills a modal instance of this form with
' two message texts and a property grid of the exception. The copy and Notepad buttons both take
' their text from txtAll through HoleMSGText.
Imports DorraLor.Extensions
Imports DorraLor.WinForms.Forms
Namespace WinForms.Forms
Public Class fShowException

    Public Shared Sub ShowExMsgBox(ByVal EX As Exception, Optional Owner As IWin32Window = Nothing)
        Dim msg As String = EX.Message.Ok + "$$$$Wollen Sie die Details sehen?".RplLine("$$;#")
        If System.Windows.Forms.MessageBox.Show(Owner, msg, "Fehler", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = System.Windows.Forms.DialogResult.Yes Then
            Show_EX(EX, Owner)
        End If
    End Sub

    Public Shared Sub Show_EX(ByVal EX As Exception, Optional Owner As IWin32Window = Nothing)
        Dim f As New fShowException
        f.txtMessage.Text = FktException.GetAll_EX_Messages(EX, True)
        f.txtAll.Text = FktException.GetAll_EX_Messages(EX, False)
        f.PropertyGrid1.SelectedObject = EX

        If Owner Is Nothing Then
            f.ShowDialog()
        Else
            f.ShowDialog(Owner)
        End If
        ' Disposing after ShowDialog returns is needed because a form shown modally is hidden, not
        ' disposed, when it closes.
        f.Dispose()

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        System.Windows.Forms.Clipboard.SetText(HoleMSGText)
        MsgBox("Fehlertext wurde in Zwischenablage kopiert.", MsgBoxStyle.Information, "Info")
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        FktApi.NotePad_Open_mit_Text("Fehlermeldung vom " & Now.ToString("dd.MM.yy HH:mm:ss"), HoleMSGText, 5, "notepad.exe")
    End Sub

    Private Function HoleMSGText() As String
        Return txtAll.Text
    End Function

End Class
End Namespace
