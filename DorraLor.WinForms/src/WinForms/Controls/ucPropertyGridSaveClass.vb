' Shows one property of a host object in the property grid and writes the edited value back
' through reflection. Init finds the property by name and fills SelectedObject via ValueToPg; with
' LoadClonedObjects the grid holds a copy, which reaches the host only when DoSave assigns it back
' and clears IsChanged.
Imports DorraLor.WinForms

Namespace WinForms.Controls
Public Class UcPropertyGridSaveClass
    Inherits ucPropertyGridSave

    Public PropertyToSave As System.Reflection.PropertyInfo
    Public ObMitProperty As Object
    Public LoadClonedObjects As Boolean
    Public Sub New()
        PropertyToSave = Nothing
        ObMitProperty = Nothing
    End Sub

    Public Sub Init(ObMitProperty As Object, PropertyNameToSave As String, LoadClonedObjects As Boolean)
        ' Runs before PropertyToSave and ObMitProperty are replaced, so it still sees the previous
        ' target.
        DoQuerySave()
        Me.PropertyToSave = ObMitProperty.GetType.GetProperty(PropertyNameToSave)
        If Me.PropertyToSave Is Nothing Then
            MsgBox("Nicht gefunden in " & ObMitProperty.GetType.Name & ": " & PropertyNameToSave)
        End If
        Me.LoadClonedObjects = LoadClonedObjects
        Me.ObMitProperty = ObMitProperty
        ValueToPg()
        ' Without cloning, the grid edits the value the property returned, so the save button is
        ' shown only when a copy is loaded.
        VisibleSaveButton = LoadClonedObjects

    End Sub
    Private Sub ValueToPg()
        If PropertyToSave Is Nothing Then
            SelectedObject = Nothing
            Exit Sub
        End If
        Dim Ob As Object = PropertyToSave.GetValue(ObMitProperty)

        If LoadClonedObjects Then
            Dim iCloneable As ICloneable = TryCast(Ob, ICloneable)
            If iCloneable Is Nothing Then
                ' Values that do not implement ICloneable are copied by FktBlob.CloneObj.
                Ob = FktBlob.CloneObj(Ob)
            Else
                Ob = iCloneable.Clone
            End If
        End If
        SelectedObject = Ob
    End Sub

    Public Overrides Sub DoSave()
        Dim ObN As Object = SelectedObject

        PropertyToSave.SetValue(ObMitProperty, ObN)
        IsChanged = False

    End Sub

End Class
End Namespace
