' Offers to save when the form closes, but only if the rich text editor reports changes; Yes calls
' its save method, and any other answer lets closing go on without saving.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports GUI.RichTextEditor
Imports DevExpress.XtraEditors.Controls


Public Class RtfEditForm
    Private Sub RtfEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub RtfEditForm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If RsRichtextEdit1.IsChanged Then
            ' The prompt asks "Save?" and offers only Yes and No buttons.
            Select Case MsgBox("Speichern?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                Case MsgBoxResult.Yes
                    RsRichtextEdit1.OnSave()
                Case Else
                    ' Überhaupt nichts tun
            End Select
        End If


    End Sub
End Class
