' Shows a progress panel whose caption and description mirror the base wait form's texts, and
' exchanges objects with its caller through ProcessCommand. A caller passes a Locker with
' SendLocker, and the cancel button then sets that Locker's IsCanceled flag for the caller to
' read. GetWaitFrom hands this form instance back inside a GetWaitFormHelper.
Namespace Dx.Forms
Partial Public Class fWaitForm

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Stays Nothing until SendLocker arrives, and until then the cancel button does nothing.
    ''' </summary>
    Private _locker As Locker
    #Region "Helper"
    Public Enum WaitFormCommand
        SendLocker
        GetWaitFrom
    End Enum
    Public Interface ILocked
        Property IsCanceled As Boolean
    End Interface
    Public Class Locker
        Inherits DorraLor.Helpers.PropertyChangedBase
        Implements ILocked

        Public Property IsCanceled As Boolean = False Implements ILocked.IsCanceled


    End Class

    Public Class GetWaitFormHelper
        Private _WaitForm As fWaitForm
        Public Property WaitForm As fWaitForm
            Get
                Return _WaitForm
            End Get
            Friend Set(ByVal value As fWaitForm)
                _WaitForm = value
            End Set
        End Property
    End Class

    #End Region

    Public Overrides Sub SetCaption(ByVal caption As String)
        MyBase.SetCaption(caption)
        Me.progressPanel1.Caption = caption
    End Sub
    Public Overrides Sub SetDescription(ByVal description As String)
        MyBase.SetDescription(description)
        Me.progressPanel1.Description = description
    End Sub
    Public Overrides Sub ProcessCommand(ByVal cmd As [Enum], ByVal arg As Object)
        MyBase.ProcessCommand(cmd, arg)
        Select Case CType(cmd, WaitFormCommand)
            Case WaitFormCommand.SendLocker
                ' Passing Nothing clears the locker, and any argument that is not a Locker makes
                ' DirectCast throw.
                _locker = DirectCast(arg, Locker)
            Case WaitFormCommand.GetWaitFrom
                DirectCast(arg, GetWaitFormHelper).WaitForm = Me
        End Select
    End Sub

    Private Sub simpleButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        If _locker IsNot Nothing Then
            ' Disabling the button means cancellation is signalled only once.
            BtnCancel.Enabled = False
            BtnCancel.Text = "angebrochen"

            _locker.IsCanceled = True

        End If
    End Sub

End Class
End Namespace
