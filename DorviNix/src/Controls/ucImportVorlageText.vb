' Keeps a panel of editors for the text-source settings of an import template in step with the
' template focused in the host form's list grid. When the handle is first created, the radio group
' is filled from the source-type enum and the editors are bound to the list's grid view. A handler
' is then attached so that each focus change replaces the current template. After the first load,
' the initially focused template is taken over. Setting a template, or any change to it,
' re-evaluates whether the file-info group is enabled.
Imports DorraLor.Extensions

Namespace Controls
Public Class ucImportVorlageText


    ''' <summary>
    ''' WithEvents means each assignment moves the Changed subscription from the old template to the
    ''' new one, so only the current template drives the enabling.
    ''' </summary>
    Private WithEvents _Current_DrVorlage As DatenXpo.ImportVorlage = Nothing
    Private Property Current_DrVorlage As DatenXpo.ImportVorlage
        Get
            Return Me._Current_DrVorlage
        End Get
        Set(value As DatenXpo.ImportVorlage)
            Me._Current_DrVorlage = value
            ' Runs on every assignment so the file-info group follows the newly focused row at
            ' once.
            DoEnablenLaut()
        End Set
    End Property

    Friend ReadOnly Property FormImportVorlage As Forms.ImportVorlageForm
        Get
            ' The host form must be an ImportVorlageForm, because DirectCast throws for any other
            ' form type.
            Return DirectCast(Me.FindForm, Forms.ImportVorlageForm)
        End Get
    End Property

    Friend ReadOnly Property FocusedDrImportVorlage As DatenXpo.ImportVorlage
        Get
            Return Me.FormImportVorlage.UcImportVorlageLst1.DrFocused
        End Get
    End Property


    Private Sub ucConnectionBuild_HandleCreatingFirstRuntime(Sender As Object,
                                                  e As System.EventArgs) _
                                      Handles Me.HandleCreatingFirstRuntime

        '2014-05-12 die Radiogroup-Editoren mit Enum füllen
        DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of En.TypImportSourceTextEnum)(New DevExpress.XtraEditors.RadioGroup() {Me.TypImportSourceText})
        Call Me.InitViewAndEditors()

        ' The row is cast directly, so the grid rows must be ImportVorlage objects; Nothing passes
        ' through.
        AddHandler Me.FormImportVorlage.UcImportVorlageLst1.GvVorlage.FocusedRowObjectChanged,
            Sub(S As Object, e1 As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs)
                Me.Current_DrVorlage = DirectCast(e1.Row, DatenXpo.ImportVorlage)
            End Sub
    End Sub


    Private Sub ucImportVorlageText_LoadFirstRuntimeAfter(Sender As Object,
                                         e As System.EventArgs) _
                              Handles Me.LoadFirstRuntimeAfter
        ' Without this, the panel would stay unset until the user first moves the focus.
        Me.Current_DrVorlage = FocusedDrImportVorlage
    End Sub

    Private Sub InitViewAndEditors()

        ' The editors returned for the root group are passed to the helper together with the
        ' list's grid view.
        Dim baseEdits = DorraLor.Dx.FktColumnInfoLayoutControl.AssignColumnInfosToEditorsInLayoutControlGroups(Of
                                 DatenXpo.ImportVorlage) _
                    ({Me.LacImportVorlageText.Root}, Nothing, True) _
                    .GetBaseEdits

        Dim Helper As New DorraLor.Dx.Helpers.BindBaseEditsToGridViewHelper(
            Me.FormImportVorlage.UcImportVorlageLst1.GvVorlage, baseEdits, True)

    End Sub


    Private Sub Current_DrVorlage_Changed(sender As Object,
                              e As DevExpress.Xpo.ObjectChangeEventArgs) _
    Handles _Current_DrVorlage.Changed
        Me.DoEnablenLaut()
    End Sub

    Private Sub DoEnablenLaut()
        ' With no template, the file-info group keeps whatever enabled state it last had.
        If Me.Current_DrVorlage Is Nothing Then Exit Sub

        ' For example, the Datei source type enables the group, while any other enum value
        ' disables it.
        Dim IstDatei As Boolean = Me.Current_DrVorlage.TypImportSourceText = En.TypImportSourceTextEnum.Datei
        Me.lcgDateiInfos.Enabled = IstDatei

    End Sub


End Class
End Namespace
