' Saves the XPO object behind bound DevExpress editors as soon as an edit is committed. Assigning
' BaseEdits detaches the handlers from the previous editors and attaches them to the new ones.
' Check edits, lookups and radio groups are hooked on EditValueChanged, and all other editors on
' Validating. Both routes end in DoCheckSave. There, if the editor is modified and has exactly one
' EditValue binding, the value is written to the data source and the object is saved.
Imports DevExpress.XtraEditors
Imports DorraLor.Extensions
Imports DorraLor.WinForms

Namespace Xpo.WinForms.Helpers
    ''' <summary>
    ''' Speichert in der Validating Event des TextBox
    ''' </summary>
    Public Class SaveOnBaseEditsValidateHelper
        Private _BaseEdits As IEnumerable(Of BaseEdit)

        Public Property BaseEdits As IEnumerable(Of BaseEdit)
            Get
                Return _BaseEdits
            End Get
            Set(value As IEnumerable(Of BaseEdit))
                ' Handlers are removed before the list is replaced, so old editors stop saving.
                ' Assigning the same list again does not subscribe twice. Assigning Nothing only
                ' detaches.
                AddRemoveHandlers(False)
                _BaseEdits = value
                AddRemoveHandlers(True)
            End Set
        End Property

        Private WithEvents Test As BaseEdit

        Public Sub New(BaseEdits As IEnumerable(Of BaseEdit))
            Me.BaseEdits = BaseEdits
        End Sub

        Private Sub AddRemoveHandlers(Add As Boolean)
            If BaseEdits Is Nothing Then
                Exit Sub
            End If

            For Each Be In BaseEdits
                Dim SaveOnValidating As Boolean = False
                ' Select Case True takes the first true case. The three empty cases leave
                ' SaveOnValidating False, so those editors save on every value change, while the
                ' rest wait for Validating.
                Select Case True
                    Case Be.IsCheckEdit
                    Case Be.IsLookUpEdit
                    Case Be.IsRadioGroup
                    Case Else
                        SaveOnValidating = True
                End Select

                If SaveOnValidating Then
                    If Add Then
                        AddHandler Be.Validating, AddressOf Eh_Validating
                    Else
                        RemoveHandler Be.Validating, AddressOf Eh_Validating
                    End If
                Else
                    If Add Then
                        AddHandler Be.EditValueChanged, AddressOf Eh_EditValueChanged
                    Else
                        RemoveHandler Be.EditValueChanged, AddressOf Eh_EditValueChanged
                    End If
                End If
            Next
        End Sub

        Private Sub Eh_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
            ' e.Cancel is never set, so saving never blocks focus from leaving the editor.
            DoCheckSave(DirectCast(sender, BaseEdit))
        End Sub

        Private Sub Eh_EditValueChanged(sender As Object, e As EventArgs)
            DoCheckSave(DirectCast(sender, BaseEdit))
        End Sub

        ''' <summary>
        ''' Speichert das TextBox Objekt direkt bei Validating, wenn es geändert wurde.
        ''' </summary>
        ''' <param name="Be"></param>
        Private Sub DoCheckSave(Be As BaseEdit)
            ' An editor the user has not changed causes no write and no save.
            If Be.IsModified Then
                Dim ListBdgs = FktDataBinding.Get_Bindings_fuer_PropertyName(Be, NameOf(BaseEdit.EditValue))
                ' With zero or several bindings on EditValue, nothing is written or saved.
                If ListBdgs.Count = 1 Then
                    Dim Bdg = ListBdgs(0)
                    ' The value is written first so that the following save includes it.
                    Bdg.WriteValue()

                    Dim DataSource = (ListBdgs(0).DataSource)
                    ' If the binding's data source is not an XPBaseObject, for example a list or
                    ' binding source, the value is written but nothing is saved.
                    Dim XpoObject = TryCast(DataSource, DevExpress.Xpo.XPBaseObject)
                    XpoObject?.Save()
                End If
            End If
        End Sub

    End Class
End Namespace
