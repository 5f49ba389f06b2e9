' Login dialog that collects a username and password and passes them to CheckValid subscribers,
' which decide validity. DoShow creates the form, attaches the caller's handlers, sets the
' password field's key, shows it modally and returns the last Result. Each OK click builds fresh
' args. The form closes only when a handler marks them valid, and it shows a message otherwise
' unless a handler set IsHandled.
Option Strict On

Imports DorraLor.Crypt
Imports DorraLor.WinFormsFw

Namespace Dx.Forms
Public Class fLogin
  Public Class CheckValidEventArgs
    Inherits System.EventArgs

    Public ReadOnly Property Username() As String
    Public ReadOnly Property Password() As String
    ''' <summary>
    ''' Both flags start False, so with no subscriber OK never closes the form and always shows the
    ''' message.
    ''' </summary>
    Public Property IsValid() As Boolean = False
    Public Property IsHandled() As Boolean = False

    Public Sub New(ByVal Username As String, ByVal Password As String)
      _Username = Username
      _Password = Password
    End Sub

  End Class
  Public Delegate Sub CheckValidEventHandler(ByVal Sender As fLogin, ByVal e As CheckValidEventArgs)

  Public Event CheckValid As CheckValidEventHandler
  ''' <summary>
  ''' Holds the args from the latest OK click; stays Nothing if the dialog closes without OK, so
  ''' DoShow can return Nothing.
  ''' </summary>
  Friend Result As CheckValidEventArgs

  Dim crt As New StringCrypterSimple3Des

  Private Sub fLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' With no list entries the dropdown buttons are removed.
    If Username.Properties.Items.Count = 0 Then
      Username.Properties.Buttons.Clear()
    End If
  End Sub

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Result = OnCheckValid()
    If Not Result.IsHandled Then
      If Result.IsValid Then
        Close()
      Else
        Dim s As String = crt.DeCrypt("")
        mFktDirekt.MsgDxEx(Me, s)
      End If
    End If
  End Sub

  Public Shared Function DoShow(ByVal Owner As IWin32Window, _
                   ByVal EhHandleCreated As EventHandler, _
                   ByVal EhCheckValid As fLogin.CheckValidEventHandler, _
                   Optional ByVal Key As String = "") As fLogin.CheckValidEventArgs
    Using f As New fLogin()
    If EhHandleCreated IsNot Nothing Then AddHandler f.HandleCreated, EhHandleCreated
    If EhCheckValid IsNot Nothing Then AddHandler f.CheckValid, EhCheckValid
    f.Password.Properties.Key = Key
    f.ShowDialog(Owner)
    ' Result is read before Using disposes the form.
    Return f.Result
    End Using
  End Function

  Private Sub fLogin_HandleCreatedFirstRuntime(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreatedFirstRuntime
  End Sub

  Private Function OnCheckValid() As CheckValidEventArgs
    Dim e As New CheckValidEventArgs(Username.Text, Password.Text)
    OnCheckValid(e)
    Return e
  End Function
  Private Sub OnCheckValid(ByVal e As CheckValidEventArgs)
    RaiseEvent CheckValid(Me, e)
  End Sub

  Private Sub fLogin_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    ' When a username is already filled, focus skips to the password.
    If Username.Text = "" Then
      Username.Focus()
    Else
      Password.Focus()
    End If
  End Sub
End Class
End Namespace
