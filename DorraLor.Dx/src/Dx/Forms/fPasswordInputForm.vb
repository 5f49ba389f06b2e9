' Asks for a password in a modal dialog. DoShow builds the form, sets caption and key, and reads
' the result only after the OK handler has stored the text and set Uebernommen. Any other way of
' closing returns an empty string.
Namespace Dx.Forms
Public Class fPasswordInputForm

    Public Property Uebernommen As Boolean = False
    Public Property ResPassword As String


    ''' <summary>
    ''' Hidden from the designer and not serialized, because the text lives only in the LblUe label.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Caption As String
        Set(value As String)
            LblUe.Text = value
        End Set
        Get
            Return LblUe.Text
        End Get
    End Property





    Private Sub fPasswordInputForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Pwd1.Properties.PasswordChar = "•"c
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.ResPassword = Me.Pwd1.Text
        ' DoShow uses only this flag to tell OK apart from cancelling or closing the window.
        Me.Uebernommen = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Die Form mit den übergebenen Eigenschaften anzeigen
    ''' </summary> 
    Public Shared Function DoShow(Owner As System.Windows.Forms.IWin32Window, Optional Caption As String = "Kennwort eingeben", Optional Key As String = "") As String
        Dim Text As String = ""

        Dim Frm As New fPasswordInputForm
        Frm.Pwd1.Properties.Key = Key
        Frm.Caption = Caption
        Frm.ShowDialog(Owner)
        If Frm.Uebernommen Then
            Text = Frm.ResPassword
        End If
        ' The form is disposed once its values are read, so callers get back only the string.
        Frm.Dispose()
        Return Text
    End Function

    ''' <summary>
    ''' Die Form mit den übergebenen Eigenschaften anzeigen
    ''' </summary> 
    Public Shared Function DoShowMasterPwd(Owner As System.Windows.Forms.IWin32Window, Optional Caption As String = "Master-Kennwort eingeben", Optional Key As String = "") As String
        ' Same as DoShow except for the default caption.
        Return DoShow(Owner, Caption, Key)
    End Function

End Class
End Namespace
