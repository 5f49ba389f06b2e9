' Keeps a bar item or WinForms control together with an EnablenWie rule, and sets the item's
' Enabled property from the state of an INavigation. The constructor picks the Enabled
' PropertyInfo from BarItem or Control, so SetEnable can write through reflection to the untyped
' Button field without knowing which kind it holds.
Imports System.Reflection
Imports DevExpress.XtraBars
Imports DorraLor.En
Imports DorraLor.Interfaces

Namespace Dx.Helpers
Public Class ButtonToSetEnable
    Public Button As Object
    Private Pi As PropertyInfo
    Public EnablenWie As EnablenWie

    Public Sub New(Button As BarItem, EnablenWie As EnablenWie)
        Me.Button = Button
        Pi = GetType(BarItem).GetProperty("Enabled")
        Me.EnablenWie = EnablenWie
    End Sub
    Public Sub New(Button As Control, EnablenWie As EnablenWie)
        Me.Button = Button
        Pi = GetType(Control).GetProperty("Enabled")
        Me.EnablenWie = EnablenWie
    End Sub

    Public Sub SetEnable(Nav As INavigation)
        Dim Onoff As Boolean = False
        ' EnabledNotRunning adds nothing a navigation could check; alone it means always.
        Dim Wie As EnablenWie = EnablenWie And Not EnablenWie.EnabledNotRunning
        ' If the rule was only EnabledNotRunning, the mask leaves None, so the rule becomes Immer.
        ' A rule that was None to begin with stays None and reaches Case Else.
        If Wie = EnablenWie.None AndAlso EnablenWie <> EnablenWie.None Then Wie = EnablenWie.Immer
        With Nav
            Select Case Wie
                Case EnablenWie.Immer
                    Onoff = True
                Case EnablenWie.EnabledIfEditableAndFocusedRow
                    Onoff = .CanEditCurrentRow AndAlso .HasValidCurrentRow
                Case EnablenWie.HasDataSource
                    Onoff = .HasDataSource
                Case EnablenWie.HasDataSourceCountGt0
                    Onoff = .HasDataSourceCountGt0
                Case EnablenWie.HasValidCurrentRow
                    Onoff = .HasValidCurrentRow
                Case EnablenWie.CanAddNewRow
                    Onoff = .CanAddNewRow
                Case EnablenWie.CanCopyCurrentRow
                    Onoff = .CanCopyCurrentRow
                Case EnablenWie.CanEditCurrentRow
                    Onoff = .CanEditCurrentRow
                Case EnablenWie.CanDeleteCurrentRow
                    Onoff = .CanDeleteCurrentRow
                ' Any value not matched by a single case, including None and flags combined after
                ' masking, returns here and leaves Enabled as it was.
                Case Else
                    Exit Sub

            End Select
            ' Pi was taken from the same type the constructor received, so SetValue matches the
            ' object stored in Button.
            Pi.SetValue(Button, Onoff)

        End With
    End Sub
End Class
End Namespace
