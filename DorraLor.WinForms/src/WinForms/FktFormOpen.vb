' Opens a form modally, non-modally or as an MDI child, after the global OpeningForm event and an
' optional per-call handler have had a chance to cancel. The type-based overloads raise the event
' once with only the type set. They then create the form through Activator and call the instance
' overload, which raises the event a second time with the instance set. While the form loads it
' shows a wait cursor, which a Shown handler resets.
Imports DorraLor.En
Imports System.Windows.Forms

Namespace WinForms
Public Class FktFormOpen
  Public Shared Function OpenForm(Of T As {New, Form})(Owner As IWin32Window, ModeFormShow As ModeFormShow, Optional OpeningFormHandler As EventHandler(Of GlobalEvents.OpeningFormEventArgs) = Nothing) As GlobalEvents.OpeningFormEventArgs
    Return OpenForm(Owner, GetType(T), ModeFormShow, OpeningFormHandler)
  End Function

  ''' <summary>
  ''' The global event runs before the per-call handler, so the handler sees and may override any
  ''' Cancel the global listeners set.
  ''' </summary>
  Public Shared Function OpenForm(Owner As IWin32Window, FormType As Type, ModeFormShow As ModeFormShow, OpeningFormHandler As EventHandler(Of GlobalEvents.OpeningFormEventArgs)) As GlobalEvents.OpeningFormEventArgs
    Dim e As New GlobalEvents.OpeningFormEventArgs(Owner, FormType, ModeFormShow, Nothing)
    GlobalEvents.OnOpeningForm(Owner, e)
    If OpeningFormHandler IsNot Nothing Then
      OpeningFormHandler.Invoke(Owner, e)
    End If
    If e.Cancel = False Then
      ' FormType needs a public parameterless constructor and must derive from Form, or creation
      ' or the cast throws.
      Dim F = CType(Activator.CreateInstance(FormType), Form)
      ' e is replaced by the args of the second round, so the caller gets the cancel result of the
      ' instance-level check, not of the type-level one.
      e = OpenForm(Owner, F, ModeFormShow, OpeningFormHandler)
    End If
    Return e
  End Function

  Public Shared Sub OpenForm(Owner As IWin32Window, Form As Form, ModeFormShow As ModeFormShow)
    OpenForm(Owner, Form, ModeFormShow, Nothing)
  End Sub

  Public Shared Function OpenForm(Owner As IWin32Window, Form As Form, ModeFormShow As ModeFormShow, OpeningFormHandler As EventHandler(Of GlobalEvents.OpeningFormEventArgs)) As GlobalEvents.OpeningFormEventArgs
    Dim e As New GlobalEvents.OpeningFormEventArgs(Owner, Nothing, ModeFormShow, Form)
    GlobalEvents.OnOpeningForm(Owner, e)
    If OpeningFormHandler IsNot Nothing Then
      OpeningFormHandler.Invoke(Owner, e)
    End If
    If e.Cancel = False Then
      Form.Cursor = Cursors.WaitCursor
      AddHandler Form.Shown, AddressOf EhFormShown
      Select Case ModeFormShow
        Case ModeFormShow.Modal
          ' ShowDialog blocks until the dialog closes, so the returned args come back only
          ' afterwards in this mode.
          Form.ShowDialog(Owner)
        Case ModeFormShow.Mdi
          Form.StartPosition = FormStartPosition.CenterParent
          Form.WindowState = FormWindowState.Maximized
          ' Mdi mode needs the owner to be a Form; any other IWin32Window makes this cast throw.
          Form.MdiParent = CType(Owner, Form)
          Form.Show()
        Case ModeFormShow.NonModal
          Form.Show(Owner)
      End Select
    End If
    Return e
  End Function

  Private Shared Sub EhFormShown(Sender As Object, e As EventArgs)
    Dim F = CType(Sender, Form)
    F.Cursor = Cursors.Default
  End Sub

End Class
End Namespace
