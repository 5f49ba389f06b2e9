' Customizes a DevExpress message box. Callers fill ButtoInfos before the dialog is built, and
' CreateButtons applies each entry to the button at the same index. The Shown handler picks a
' cancel button when none is set. DoShowDialog brings the box forward while its owner has not yet
' been shown, and MessageBoxIconToIcon maps a standard icon to the one to draw.
Namespace Dx.Forms
Partial Public Class fMessageBoxForm
    Inherits DevExpress.XtraEditors.XtraMessageBoxForm

    ''' <summary>
    ''' Per-button overrides, matched to the dialog's buttons by position, not by any key.
    ''' </summary>
    Public Class CButtoInfos
        Inherits System.Collections.Generic.List(Of CButtoInfo)

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Einen neuen Button hinzufügen
        ''' </summary>
        Public Function Add(Text As String, Image As System.Drawing.Image, Optional FontSize As Single = -1) As CButtoInfo
            Dim Res As New CButtoInfo()
            Res.Text = Text
            Res.Image = Image
            Res.FontSize = FontSize
            MyBase.Add(Res)
            Return Res
        End Function

    End Class

    Public Class CButtoInfo
        Public Property Text As String
        Public Property Image As System.Drawing.Image
        Public Property FontSize As Single = -1
    End Class

    Public Property ButtoInfos As New CButtoInfos

    Public Sub New()
        MyBase.New()
    End Sub
    Protected Overrides Function DoShowDialog(owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult

        ' Only an fBaseDx owner whose WasShown is False changes anything; any other owner, or
        ' none, leaves the default window settings.
        Dim OwnerForm As fBaseDx = TryCast(WinForms.FktForms.GetOwnerFormMost(owner), fBaseDx)
        If OwnerForm IsNot Nothing Then
            If Not OwnerForm.WasShown Then
                'ShowInTaskbar und Topmost für die Zeit der Anzeige setzen 
                Me.TopMost = True
                Me.ShowInTaskbar = True
            End If
        End If

        Return MyBase.DoShowDialog(owner)
    End Function

    Protected Overrides Sub CreateButtons()
        MyBase.CreateButtons()

        For iBtn As Integer = 0 To ButtoInfos.Count - 1
            Dim BtnInfo = ButtoInfos(iBtn)

            ' An empty Text leaves that button as the base created it, so an entry can hold a
            ' position without changing it.
            If BtnInfo.Text <> "" Then
                Dim LBtn As DevExpress.XtraEditors.SimpleButton = Buttons(iBtn)

                LBtn.Text = BtnInfo.Text
                LBtn.ImageOptions.Image = BtnInfo.Image

                LBtn.AutoSize = True
                LBtn.AutoWidthInLayoutControl = True
                If BtnInfo.FontSize > -1 Then
                    ' Style is reset to Regular, so FontSize 12 on a bold button gives a 12-point
                    ' regular font.
                    LBtn.Font = New Font(LBtn.Font.FontFamily, BtnInfo.FontSize, FontStyle.Regular, LBtn.Font.Unit, LBtn.Font.GdiCharSet)
                End If

            End If

        Next

    End Sub

    Private Sub fMessageBoxForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Me.CancelButton Is Nothing Then
            ' Takes the last control in the collection; if it is not a button the cast gives
            ' Nothing and no cancel button is set.
            Dim Ctrl As System.Windows.Forms.IButtonControl = TryCast(Me.Controls(Me.Controls.Count - 1), System.Windows.Forms.IButtonControl)
            Me.CancelButton = Ctrl
        End If
    End Sub


    Public Shared Function MessageBoxIconToIcon(mbIcon As System.Windows.Forms.MessageBoxIcon) As System.Drawing.Icon
        Dim icon = WinForms.FktIcons.GetAssociatedIcon(mbIcon)
        If DevExpress.Utils.Drawing.Helpers.NativeVista.IsWindows8 Then
            Return DevExpress.Utils.Drawing.Helpers.StockIconHelper.GetWindows8AssociatedIcon(icon)
        Else
            Return icon
        End If
    End Function

End Class
End Namespace
