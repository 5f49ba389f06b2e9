' Hands property-grid editing over to outside code through a shared Edit event. EditValue packs
' the context, provider, current value and editor service into EditEventArgs and raises Edit, and
' a handler shows its own UI, sets NewValue and Handled, and may set Cancel. Because the event is
' Shared, every instance and every property using this editor reaches the same handlers, which
' must tell cases apart by context or value.
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace TypeEditors
Public Class UiUserEventEditor
    Inherits UITypeEditor

    Public Shared Event Edit As EventHandler(Of EditEventArgs)

    Public Shared Sub OnEdit(TypeEditor As Object, e As EditEventArgs)
        RaiseEvent Edit(TypeEditor, e)
    End Sub

    Public Class EditEventArgs
        Inherits CancelEventArgs

        Sub New(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object, service As IWindowsFormsEditorService)
            Me._context = context
            Me._provider = provider
            Me._value = value
            Me._service = service
        End Sub

        Public ReadOnly Property context As ITypeDescriptorContext
        Public ReadOnly Property provider As IServiceProvider
        Public ReadOnly Property value As Object
        Public ReadOnly Property service As IWindowsFormsEditorService

        ''' <summary>
        ''' Container für den neuen Editor-Wert
        ''' Wird vom Parameter-Editor exportiert, setzen, sobald er an value gleich gesetzt werden soll.
        ''' Dies wird automatisch durchgeführt, sofern Handled = True.
        ''' </summary>
        Public Property NewValue As Object
        ''' <summary>
        ''' The handler must set this to True, with Cancel left False, for EditValue to return
        ''' NewValue.
        ''' </summary>
        Public Property Handled As Boolean = False

    End Class

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function


    ''' <summary>
    ''' Eigenes Editing
    ''' </summary>
    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
        Dim svc As IWindowsFormsEditorService =
                 DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If svc IsNot Nothing Then
            Dim e As New EditEventArgs(context, provider, value, svc)

            OnEdit(Me, e)

            ' The = binds tighter than And, so this reads Handled And (Cancel = False); with no
            ' subscribers Handled stays False and the original value is returned.
            If e.Handled And e.Cancel = False Then
                Return e.NewValue
            End If

        End If

        Return value
    End Function

End Class
End Namespace
