' Stops the form from closing while its embedded pack control reports work in progress, and tells
' the user that packing is still active.
Imports DorraLor.Extensions
Imports DevExpress.XtraEditors

Namespace Dx.Forms
Public Class fPackDataBases

    Private Sub fPackDataBases_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If UcPackDataBases1.IsWorkingReal Then
            ' Cancelling here keeps the form open; the same check runs again on each later close
            ' attempt.
            e.Cancel = True
            Me.MsgDX("Packen ist noch aktiv!", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        End If
    End Sub
End Class
End Namespace
