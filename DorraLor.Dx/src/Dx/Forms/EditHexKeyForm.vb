' A dialog for editing a HexKey: on first runtime load the editors in Root are bound to HexKey,
' the create button replaces its value through InitNew, and typing in the hex field is filtered.
' OK validates, lets ClickedUeberommen subscribers veto, then sets resUebernommen and closes, so
' callers check that flag after the form closes.
Namespace Dx.Forms
Public Class EditHexKeyForm
    Inherits DorraLor.Dx.Forms.fBaseDx

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stays False when the form is closed by Cancel or any other path.
    ''' </summary>
    Public resUebernommen As Boolean = False
    Public Property HexKey As New DorraLor.Crypt.HexKey

    Private Sub EditHexKeyForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles MyBase.LoadFirstRuntime
        Dim lst As List(Of Binding)
        lst = FktBaseEdits.BindBaseEditsInLayoutControlGroupToDataSource(Root, HexKey, True)
    End Sub

    Private Sub KeyString_KeyPress(sender As Object, e As KeyPressEventArgs)
        CheckCharErlaubt(e, "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_")
    End Sub

    Private Sub KeyHexString_KeyPress(sender As Object, e As KeyPressEventArgs) Handles HexKeyString.KeyPress
        CheckCharErlaubt(e, "0123456789abcdef")
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' Validates the editors before the key is flagged as accepted; a failed validation or a
        ' handler that sets Cancel keeps the dialog open.
        If Not MyBase.ValidateChildren() Then Exit Sub
        Dim args As New System.ComponentModel.CancelEventArgs
        RaiseEvent ClickedUeberommen(Me, args)
        If args.Cancel Then Exit Sub
        resUebernommen = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub BtnCreteNew_Click(sender As Object, e As EventArgs) Handles BtnCreteNew.Click
        HexKey.InitNew()
    End Sub
    Private Sub CheckCharErlaubt(e As KeyPressEventArgs, ValidChars As IEnumerable(Of Char))
        ' Only while Control alone is held, every key passes unfiltered.
        If System.Windows.Forms.Control.ModifierKeys = Keys.Control Then Exit Sub
        ' The first true case wins, and the empty cases leave Handled False. For the hex field,
        ' 'f' is accepted, while 'G' matches nothing, so it is swallowed.
        Select Case True
            Case Char.IsWhiteSpace(e.KeyChar)
            Case e.KeyChar = vbBack
            ' Only the passed characters pass, along with whitespace and backspace.
            Case ValidChars.Contains(e.KeyChar)
            Case Else
                e.Handled = True
        End Select
    End Sub
    Public Event ClickedUeberommen(Sender As EditHexKeyForm, e As System.ComponentModel.CancelEventArgs)

End Class
End Namespace
