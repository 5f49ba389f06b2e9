' Edits a HexKey in a dialog. On first runtime load, the hex text box is capped at twice the key
' size and every TextBox, including nested ones, is bound to the HexKey instance. Keystrokes in
' that box are filtered to lowercase hex digits, whitespace and backspace. OK validates the
' children and then raises ClickedUeberommen so a handler can cancel; only after that does it set
' resUebernommen and close. Cancel closes the form and leaves resUebernommen False.
Imports System.ComponentModel
Imports DorraLor.Crypt
Namespace WinForms.Forms
Public Class EditHexKeyForm
    Inherits DorraLor.WinForms.Forms.fBase

    ''' <summary>
    ''' Becomes True only when OK passed validation and no ClickedUeberommen handler cancelled, so
    ''' callers can read it after the form closes.
    ''' </summary>
    Public resUebernommen As Boolean = False

    Public Property HexKey As New DorraLor.Crypt.HexKey

    Public Event ClickedUeberommen(Sender As EditHexKeyForm, e As CancelEventArgs)

    Private Sub EditHexKeyForm_LoadFirstRuntime(sender As Object, e As System.EventArgs) Handles Me.LoadFirstRuntime

        ' Two hex characters encode one byte, so a KeySize of 16 allows 32 characters.
        Me.HexKeyString.MaxLength = HexKey.KeySize * 2

        Dim AllControlsBindbar As List(Of Control) = FktDataBinding.GetAllBindableControlAndLabelsInContainerControls(ContainerControlLst:={Me}, AuchSubControls:=True,
                                                                                                               ControlTypesToFind:={GetType(TextBox)}).GetControls

        Dim Bindungen As List(Of Binding) = FktDataBinding.Bind_Controls_To_DataSource_LautName(Controls:=AllControlsBindbar, DataSource:=HexKey)

    End Sub

    Private Sub KeyString_KeyPress(sender As Object, e As KeyPressEventArgs)
        CheckCharErlaubt(e, "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_")
    End Sub

    Private Sub KeyHexString_KeyPress(sender As Object, e As KeyPressEventArgs) Handles HexKeyString.KeyPress
        ' Uppercase A–F is not in this set, so only lowercase hex can be typed.
        CheckCharErlaubt(e, "0123456789abcdef")
    End Sub

    Private Sub btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles btn_OK.Click
        ' Validates before closing so bound text can be written into HexKey; a failed validation
        ' or a handler that sets Cancel keeps the dialog open.
        If Not Me.ValidateChildren() Then Exit Sub
        Dim args As New CancelEventArgs
        RaiseEvent ClickedUeberommen(Me, args)
        If args.Cancel Then Exit Sub
        Me.resUebernommen = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnCreteNew_Click(sender As Object, e As EventArgs) Handles BtnCreteNew.Click
        HexKey.InitNew()
    End Sub

    ''' <summary>
    ''' Whitespace and backspace always pass. Any other key passes only if it is in ValidChars.
    ''' </summary>
    Private Sub CheckCharErlaubt(e As KeyPressEventArgs, ValidChars As IEnumerable(Of Char))
        Select Case True
            Case Char.IsWhiteSpace(e.KeyChar) : Exit Select
            Case e.KeyChar = vbBack : Exit Select
            Case ValidChars.Contains(e.KeyChar) : Exit Select
            ' Setting Handled stops the TextBox from inserting the rejected character.
            Case Else : e.Handled = True
        End Select
    End Sub

End Class
End Namespace
