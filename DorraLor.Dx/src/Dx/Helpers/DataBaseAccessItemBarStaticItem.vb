' Turns a BarStaticItem into a DataBaseAccessItem whose on and off states enable and disable the
' item. It starts off, and changes are marshalled onto the UI thread of the hosting form.
Imports DevExpress.XtraBars

Namespace Dx.Helpers

#Region "DataBaseAccessHelper_BarStaticItem"

Public Class DataBaseAccessItemBarStaticItem
    Inherits DorraLor.Helpers.DataBaseAccessHelper.DataBaseAccessItem
    Sub New(Bsi As BarStaticItem)
        MyBase.New(150)
        Me.Bsi = Bsi
        SetOff()
    End Sub
    Public Overrides Sub SetOn()
        Me.DoSetOnOff(True)
    End Sub

    Public Overrides Sub SetOff()
        Me.DoSetOnOff(False)
    End Sub

    Public Bsi As BarStaticItem

    ''' <summary>
    ''' Does nothing while the form is closing or disposed. When called from another thread, it
    ''' re-runs itself on the form through Invoke and ignores exceptions from that call.
    ''' </summary>
    Private Sub DoSetOnOff(IsOn As Boolean)
        Dim frm As Control = Bsi?.Manager?.Form
        Dim fr As Global.DorraLor.Dx.Forms.fBaseDx = TryCast(frm, Global.DorraLor.Dx.Forms.fBaseDx)
        If fr?.IsClosing Then Exit Sub

        If frm?.IsDisposed Then Exit Sub
        If frm?.Disposing Then Exit Sub
        If frm?.InvokeRequired Then
            Try
                frm?.Invoke(Sub() DoSetOnOff(IsOn))
            Catch ex As Exception
            End Try

            Exit Sub
        End If

        Bsi.Enabled = IsOn
        Bsi?.Refresh()
    End Sub
End Class

#End Region

End Namespace
