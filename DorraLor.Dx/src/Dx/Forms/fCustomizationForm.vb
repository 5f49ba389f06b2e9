' Lets a user customize a layout control at run time by wiring Undo, Redo and Reset bar buttons to
' the owner control's undo manager. It also copies the customization grid's selection into a
' second property grid. Load caches the undo manager in UM, and its UndoStackChanged event and the
' button handlers call EnablenBTNs so the buttons follow what the manager allows.
Imports DevExpress.XtraBars
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Customization

Namespace Dx.Forms

Public Class fCustomizationForm

    ReadOnly Property tLAC As Dx.Controls.tLayoutControl
        Get
            ' CType throws if OwnerControl is not a tLayoutControl.
            Return CType(OwnerControl, Dx.Controls.tLayoutControl)
        End Get
    End Property

    ReadOnly Property LAC As ILayoutControl
        Get
            Return OwnerControl
        End Get
    End Property

    Private Sub fCustomizationForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        UM = LAC.UndoManager
        ' A negative Left equal to the grid's width puts the grid just past the left edge, out of
        ' view.
        CustomizationPropertyGrid1.Left = -CustomizationPropertyGrid1.Width
        EnablenBTNs()
        Size = New Size(600, 600)
    End Sub


    Private Sub btnUndo_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUndo.ItemClick
        If UM Is Nothing Then Exit Sub
        If LAC.UndoManager.IsUndoAllowed Then
            LAC.UndoManager.Undo()
            EnablenBTNs()
        End If
    End Sub


    Private Sub btnReset_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnReset.ItemClick
        LAC.RestoreDefaultLayout()
        EnablenBTNs()
    End Sub

    Private Sub btnRedo_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnRedo.ItemClick
        If UM Is Nothing Then Exit Sub
        If LAC.UndoManager.IsRedoAllowed Then
            LAC.UndoManager.Redo()
            EnablenBTNs()
        End If
    End Sub

    ''' <summary>
    ''' WithEvents hooks UndoStackChanged as soon as Load assigns the manager.
    ''' </summary>
    Private WithEvents UM As UndoManager

    Private Sub UM_UndoStackChanged(sender As Object, e As EventArgs) Handles UM.UndoStackChanged
        EnablenBTNs()
    End Sub

    Private Sub EnablenBTNs()
        ' With no undo manager, both buttons are disabled so no click reaches a missing manager.
        If UM Is Nothing Then
            btnRedo.Enabled = False
            btnUndo.Enabled = False
            Exit Sub
        End If
        btnRedo.Enabled = UM.IsRedoAllowed
        btnUndo.Enabled = UM.IsUndoAllowed
    End Sub

    Private Sub CustomizationPropertyGrid1_SelectedObjectsChanged(sender As Object, e As EventArgs) Handles CustomizationPropertyGrid1.SelectedObjectsChanged
        PropertyGrid1.SelectedObjects = CustomizationPropertyGrid1.SelectedObjects
    End Sub
End Class
End Namespace
