Imports DorviNix.DatenXpo

Namespace Controls

    ''' <summary>
    ''' The editors for the general values of the template focused in the form's template list
    ''' (name, source, import type, shown in import form, default, infos); the source details are
    ''' on the text and database pages.
    ''' </summary>
    Public Class UcImportVorlageEditors
        Inherits Base.UcBase

        Private Shared ReadOnly FieldNames As String() = {
            NameOf(ImportVorlage.NameVorlage),
            NameOf(ImportVorlage.TypImportSource),
            NameOf(ImportVorlage.TypImportTarget),
            NameOf(ImportVorlage.ShowInImportForm),
            NameOf(ImportVorlage.IsStandardForTyp),
            NameOf(ImportVorlage.InfoKurz),
            NameOf(ImportVorlage.Info)}

        Friend WithEvents LacImportVorlageEditors As DorraLor.Dx.Controls.tLayoutControl

        Public Sub New()
            MyBase.New()
            LacImportVorlageEditors = New DorraLor.Dx.Controls.tLayoutControl With {
                .Name = "LacImportVorlageEditors", .Dock = DockStyle.Fill}
            Controls.Add(LacImportVorlageEditors)
        End Sub

        Friend ReadOnly Property FormImportVorlage As Forms.ImportVorlageForm
            Get
                ' Valid once the control sits on an ImportVorlageForm.
                Return TryCast(FindForm(), Forms.ImportVorlageForm)
            End Get
        End Property

        Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
            Dim Edits = DorraLor.Dx.FktColumnInfoLayoutControl.CreateControlsForTypeInLayoutControlGroup(Of ImportVorlage)(
                LacImportVorlageEditors.Root, FieldNames, Nothing).GetBaseEdits()
            ' The editors follow the focused row of the template list and save on validation.
            Dim BindHelper As New DorraLor.Dx.Helpers.BindBaseEditsToGridViewHelper(FormImportVorlage.UcImportVorlageLst1.GvVorlage, Edits, True)
            Dim SaveHelper As New DorraLor.Xpo.WinForms.Helpers.SaveOnBaseEditsValidateHelper(Edits)
        End Sub

    End Class

End Namespace
