' Edits a BinaryKey in a dialog. On first load it sizes the text boxes from the key size and binds
' the form's text boxes to the key. Key filters limit what can be typed. OK validates, lets
' ClickedUeberommen handlers veto, then sets resUebernommen and closes.
Imports DorraLor.Crypt
Imports DorraLor.WinForms.FktDataBinding

Namespace WinForms.Forms
Public Class EditBinaryKeyForm
    Public resUebernommen As Boolean = False
    Public Property BinaryKey As New BinaryKey

    Event ClickedUeberommen(Sender As EditBinaryKeyForm, e As System.ComponentModel.CancelEventArgs)

    Private Sub EditBinaryKeyForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        KeyString.MaxLength = BinaryKey.KeySize
        ' Hex needs two characters per byte, so a KeySize of 16 allows 32 hex characters.
        KeyHexString.MaxLength = BinaryKey.KeySize * 2

        Dim ControlList = GetAllBindableControlAndLabelsInContainerControls(New Control() {Me}, True, New Type() {GetType(TextBox)}).GetControls
        Dim ControlBinding = Bind_Controls_To_DataSource_LautName(ControlList, BinaryKey)

    End Sub


    Private Sub KeyString_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KeyString.KeyPress
        CheckCharErlaubt(e, "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_")
    End Sub

    Private Sub KeyHexString_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KeyHexString.KeyPress
        ' Only lowercase hex digits pass, so typing uppercase A to F is blocked.
        CheckCharErlaubt(e, "0123456789abcdef")
    End Sub


    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' If any child control fails validation, the dialog stays open.
        If Not ValidateChildren() Then Exit Sub
        Dim args As New System.ComponentModel.CancelEventArgs
        RaiseEvent ClickedUeberommen(Me, args)
        ' A handler that sets Cancel keeps the dialog open, and resUebernommen stays False.
        If args.Cancel Then Exit Sub
        resUebernommen = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnCreteNew_Click(sender As Object, e As EventArgs) Handles BtnCreteNew.Click
        BinaryKey.InitNew()
    End Sub

    Private Sub CheckCharErlaubt(e As KeyPressEventArgs, ValidChars As IEnumerable(Of Char))
        ' Whitespace and backspace always pass. Any other key not in ValidChars is swallowed by
        ' setting Handled.
        If char.IsWhiteSpace(e.KeyChar) Then
            Exit Sub
        End If
        If e.KeyChar = vbBack Then
            Exit Sub
        End If
        If ValidChars.Contains(e.KeyChar) = True Then
            Exit Sub
        End If
        e.Handled = True
    End Sub
End Class
End Namespace
