' Shows a text in a memo editor as a modal dialog and reports back the edited text and whether OK
' was pressed. ShowForm builds the form, assigns ArgsIn, shows it modally and returns ArgsOut.
' When the handle is first created, ArgsIn fills the memo and decides whether the OK button's
' layout item is visible. Closing copies the memo text into ArgsOut, and the OK button marks it as
' taken over.
Namespace Forms
Public Class TextUebernehmenForm
    Public Class ArgumentsIn
        Public Property Text As String
        Public Property ShowUebernehmen As Boolean

        Public Sub New()

        End Sub
        Public Sub New(Text As String, ShowUebernehmen As Boolean)
            Me.Text = Text
            Me.ShowUebernehmen = ShowUebernehmen
        End Sub
    End Class
    Public Class ArgumentsOut
        Public Property Text As String
        Public Property Uebernommen As Boolean


    End Class

    Private _ArgsIn As ArgumentsIn = Nothing
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    <ComponentModel.Browsable(False)>
    Property ArgsIn() As ArgumentsIn
        Get
            ' Lazy creation means the form's handlers never see Nothing, even when no arguments
            ' were assigned.
            If _ArgsIn Is Nothing Then
                _ArgsIn = New ArgumentsIn
            End If
            Return _ArgsIn
        End Get
        Set(value As ArgumentsIn)
            _ArgsIn = value
        End Set
    End Property

    ''' <summary>
    ''' Uebernommen starts as False and becomes True only through BtnOk_Click.
    ''' </summary>
    ReadOnly Property ArgsOut() As ArgumentsOut = New ArgumentsOut


    Private Sub Me_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
        Me.MemoEdit1.Text = Me.ArgsIn.Text
        Dx.FktLayoutControl.Visiblen(Me.ArgsIn.ShowUebernehmen, Me.LciBtnOk)
    End Sub


    Public Shared Function ShowForm(Owner As IWin32Window,
                              Text As String, ShowUebernehmen As Boolean) As ArgumentsOut
        Dim ArgsIn As New ArgumentsIn(Text:=Text, ShowUebernehmen:=ShowUebernehmen)
        Return TextUebernehmenForm.ShowForm(Owner, ArgsIn)
    End Function
    Public Shared Function ShowForm(Owner As IWin32Window,
                              ArgsIn As ArgumentsIn) As ArgumentsOut

        Using Frm As New TextUebernehmenForm()
        Frm.ArgsIn = ArgsIn

        Frm.ShowDialog(Owner)

        ' ArgumentsOut is a separate plain object, so it stays readable after Using disposes the
        ' form.
        Return Frm.ArgsOut
        End Using
    End Function
    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Me.ArgsOut.Uebernommen = True
        Me.Close()
    End Sub

    Private Sub TextUebernehmenForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every way of closing, so Text is filled even when the dialog is cancelled;
        ' only Uebernommen tells the cases apart.
        Me.ArgsOut.Text = Me.MemoEdit1.Text
    End Sub
End Class
End Namespace
