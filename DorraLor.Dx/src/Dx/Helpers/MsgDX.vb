' Shows a DevExpress-styled message box whose settings live in public fields, set directly or
' through Init, and Do_Msg displays it. Do_Msg picks a title from the icon when none is set, takes
' the look and feel from an XtraForm owner, and converts the buttons and icon. It then shows a new
' fMessageBoxForm, calling through the owner's thread when the owner requires invoke.
Imports DevExpress.Localization
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DorraLor.Extensions
Imports DorraLor.WinForms

Namespace Dx.Helpers
Public Class MsgDX
    Public Text As String
    Public Owner As Control
    Public MessageBoxIcon As MessageBoxIcon
    Public Title As String
    Public MessageBoxButtons As MessageBoxButtons
    Public defaultButton As MessageBoxDefaultButton

    Public Sub Init(Text As String, Optional Owner As Control = Nothing, Optional MessageBoxIcon As MessageBoxIcon = MessageBoxIcon.Information, Optional Title As String = Nothing, Optional MessageBoxButtons As MessageBoxButtons = MessageBoxButtons.OK, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1)
        Me.Text = Text
        Me.Owner = Owner
        Me.MessageBoxIcon = MessageBoxIcon
        Me.Title = Title
        Me.MessageBoxButtons = MessageBoxButtons
        Me.defaultButton = defaultButton
    End Sub

    Public Function Do_Msg() As DialogResult
        Dim Args As XtraMessageBoxArgs
        Dim ret As DialogResult
        If Owner IsNot Nothing Then
            If Owner.InvokeRequired Then
                Owner.Invoke(Function() ret)
            End If
        End If
        Dim LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel = Nothing
        ' Only an XtraForm owner supplies its own look and feel. Any other owner, or no owner,
        ' passes Nothing.
        Dim fform As XtraForm = TryCast(Owner, XtraForm)
        If fform IsNot Nothing Then
            LookAndFeel = fform.LookAndFeel
        End If
        If Title = "" Then
            ' Question, information and warning icons get titles from the text table. Any other
            ' icon uses its enum name as the title.
            Select Case MessageBoxIcon
                Case MessageBoxIcon.Question
                    Title = DorraLor.Helpers.Texts.Texts.GetText(DorraLor.Helpers.Texts.TextCodeEnum.AnfrageBitte) ' "Anfrage bitte"
                Case MessageBoxIcon.Information
                    Title = DorraLor.Helpers.Texts.Texts.GetText(DorraLor.Helpers.Texts.TextCodeEnum.Informationsfenster)  '"Informationsfenster"
                Case MessageBoxIcon.Warning
                    Title = DorraLor.Helpers.Texts.Texts.GetText(DorraLor.Helpers.Texts.TextCodeEnum.Warnungsfenster)  ' "Warnungsfenster"
                Case Else
                    Title = MessageBoxIcon.ToString
            End Select

        End If
        ' The button choice becomes the array of DialogResult values the form offers, and the icon
        ' becomes a drawing icon.
        Dim Buttons As DialogResult() = Global.DorraLor.WinForms.FktIcons.MessageBoxButtonsToDialogResults(MessageBoxButtons)
        Dim Icon As System.Drawing.Icon = Forms.fMessageBoxForm.MessageBoxIconToIcon(MessageBoxIcon)
        If Owner IsNot Nothing Then
            ' An owner without a handle is dropped, so the box is shown without an owner. The look
            ' and feel was taken before this check, so an XtraForm's look and feel is still used.
            If Not Owner.IsHandleCreated Then Owner = Nothing
        End If

        Args = New XtraMessageBoxArgs(LookAndFeel,
                                          Owner,
                                          Text.RplLine("$$;#"), Title, Buttons, Icon, defaultButton, DefaultBoolean.Default, MessageBeepSound.Default)
        ' From another thread, the dialog is shown through Owner.Invoke on the owner's thread and
        ' its result is cast back. Otherwise it is shown directly.
        If Owner IsNot Nothing Then
            If Owner.InvokeRequired Then
                ret = CType(Owner.Invoke(Function()
                                             Return DoShowForm(Args)
                                         End Function), DialogResult)
            Else
                ret = DoShowForm(Args)
            End If
        Else
            ret = DoShowForm(Args)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Each call creates a new fMessageBoxForm and returns the result chosen in its dialog.
    ''' </summary>
    Private Function DoShowForm(Args As XtraMessageBoxArgs) As DialogResult
        Dim F = New Forms.fMessageBoxForm()
        Return F.ShowMessageBoxDialog(Args)
    End Function
End Class
End Namespace
