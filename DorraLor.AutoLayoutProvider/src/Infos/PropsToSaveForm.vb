' Captures and restores a Form's window placement, including the normal-size rectangle the Form
' keeps while maximized. Public values come from Form properties. The private restoreBounds and
' restoredWindowBounds fields are read and written by reflection and skipped where absent. A
' maximized form is maximized again in its Load event through EhLoad, which then unhooks itself.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms

Namespace Infos
    <Serializable>
    Public Class PropsToSaveForm
        Inherits PropsToSave

        ''' <summary>
        ''' Taken from Form.Bounds, so for a maximized form this is the maximized rectangle; the
        ''' normal-size rectangle is in RestoreBounds.
        ''' </summary>
        Public Property Bounds() As Drawing.Rectangle
        Public Property RestoreBounds As Drawing.Rectangle
        Public Property restoredWindowBounds() As Drawing.Rectangle
        Public Property restoredWindowBoundsSpecified() As BoundsSpecified
        Public Property ClientRectangle As Drawing.Rectangle
        Public Property WindowState() As FormWindowState

        Protected Overrides Sub DoComponentFrom(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As System.ComponentModel.Component)
            Dim ChildForm As Form = DirectCast(Component, Form)
            RestoreBounds = ChildForm.RestoreBounds
            restoredWindowBounds = GetPrivateFieldValue(Of Drawing.Rectangle)(ChildForm, "restoredWindowBounds")
            restoredWindowBoundsSpecified = GetPrivateFieldValue(Of BoundsSpecified)(ChildForm, "restoredWindowBoundsSpecified")

            Bounds = ChildForm.Bounds
            WindowState = ChildForm.WindowState
            ClientRectangle = ChildForm.ClientRectangle
        End Sub
        Protected Overrides Sub DoComponentTo(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As System.ComponentModel.Component)
            Dim ChildForm As Form = DirectCast(Component, Form)
            ' The form is set to Normal with a Manual start position first, so the Bounds written
            ' below place the window at the saved spot instead of a computed start position.
            ChildForm.WindowState = FormWindowState.Normal
            ChildForm.StartPosition = FormStartPosition.Manual

            ' A minimized form comes back as Normal. This changes the stored property too, so the
            ' snapshot itself is Normal afterwards.
            If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
            ' For a maximized form, EhLoad maximizes again when the form loads and rewrites
            ' restoreBounds, so un-maximizing returns to the saved normal size.
            If WindowState = FormWindowState.Maximized Then AddHandler ChildForm.Load, AddressOf EhLoad

            ChildForm.Bounds = Bounds
            ChildForm.WindowState = WindowState

            ' The private fields are written after the WindowState change, so whatever that change
            ' stored in them is replaced by the saved values.
            SetPrivateFieldValue(ChildForm, "restoreBounds", RestoreBounds)

            SetPrivateFieldValue(ChildForm, "restoredWindowBounds", restoredWindowBounds)
            SetPrivateFieldValue(ChildForm, "restoredWindowBoundsSpecified", restoredWindowBoundsSpecified)
        End Sub
        Private Sub EhLoad(ByVal sender As Object, ByVal e As EventArgs)
            Dim SenderForm As Form = DirectCast(sender, Form)
            SenderForm.WindowState = FormWindowState.Maximized
            SetPrivateFieldValue(SenderForm, "restoreBounds", RestoreBounds)
            ' AddressOf on the same instance yields an equal delegate, so this unhooks the handler
            ' and it runs once per restore.
            RemoveHandler SenderForm.Load, AddressOf EhLoad
        End Sub
        Private Function GetPrivateFieldValue(Of T)(ByVal F As Form, ByVal FieldName As String) As T
            ' The lookup is on GetType(Form), not F.GetType, because private fields declared on
            ' Form are not found through a derived type. A missing field gives Nothing, which for
            ' a Rectangle is Rectangle.Empty.
            Dim FldInfo As FieldInfo = GetType(Form).GetField(FieldName, BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Mono's Form has none of these .NET Framework fields: then only Bounds/WindowState count.
            If FldInfo Is Nothing Then Return Nothing
            Return DirectCast(FldInfo.GetValue(F), T)
        End Function
        Private Sub SetPrivateFieldValue(ByVal F As Form, ByVal FieldName As String, ByVal Value As Object)
            Dim FldInfo As FieldInfo = GetType(Form).GetField(FieldName, BindingFlags.NonPublic Or BindingFlags.Instance)
            ' A missing field is skipped without error.
            If FldInfo Is Nothing Then Exit Sub
            FldInfo.SetValue(F, Value)
        End Sub
    End Class
End Namespace
