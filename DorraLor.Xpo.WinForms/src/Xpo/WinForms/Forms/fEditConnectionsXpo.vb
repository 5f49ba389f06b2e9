' On closing, the form validates its child controls, then commits the focused row's pending edit
' in the connections grid of UcEditConnectionsXpo1.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Dx.Forms
Imports DorraLor.Xpo.WinForms.Controls
Imports DorraLor.AutoLayoutProvider.Controls

Namespace Xpo.WinForms.Forms

Public Class fEditConnectionsXpo
    Inherits fBaseDx

    Private Sub fEditConnectionsXpo_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' The result of ValidateChildren is ignored and e.Cancel is never set, so the form still
        ' closes when validation fails.
        ValidateChildren()
        UcEditConnectionsXpo1.GvConnections.UpdateCurrentRow()
    End Sub
End Class
End Namespace
