' A user control for editing the database access of the import template focused in the parent
' form's template list. Once its handle exists it wires its layout editors to the list's grid view
' and starts following that view's focused row. After loading it takes over the row that is
' already focused. The header buttons either open a query designer that writes each connection or
' query change straight back to the template and saves it, or run the stored query and show the
' result. The control must sit on an ImportVorlageForm, because both properties cast FindForm to
' that type.
Imports DorraLor.Xpo.WinForms.Forms
Imports DorviNix.Controls
Imports DorraLor
Imports DorraLor.Ado
Imports DorraLor.Dx
Imports DorraLor.Dx.Forms
Imports DorraLor.Dx.Helpers
Imports DorviNix.Forms
Imports DorviNix.DatenXpo
Imports DorraLor.Extensions

Namespace Controls
Public Class ucImportVorlageDataBase
    Inherits Base.UcBase

    Friend ReadOnly Property FormImportVorlage As ImportVorlageForm
        Get
            ' CType fails with an InvalidCastException when the hosting form is of another type.
            Return CType(FindForm(), ImportVorlageForm)
        End Get
    End Property

    Friend ReadOnly Property FocusedDrImportVorlage As DatenXpo.ImportVorlage
        Get
            Return FormImportVorlage.UcImportVorlageLst1.DrFocused
        End Get
    End Property

    Private WithEvents _Current_DrVorlage As ImportVorlage = Nothing

    ''' <summary>
    ''' This is the template that the designer and test buttons read and write, so it must be set
    ''' before either button is used.
    ''' </summary>
    Private Property Current_DrVorlage As ImportVorlage
        Get
            Return _Current_DrVorlage
        End Get
        Set(value As ImportVorlage)
            _Current_DrVorlage = value
        End Set
    End Property

    Private Sub me_HandleCreatingFirstRuntime(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        'hier sind sun erst wenn die Handles verknüpft sind, kann mann dann darauf reagieren 
        InitViewAndEditors()

        'wir holen gleich ab was der aktulle Vorlage ist und warten 

        'Präkonfiguriert für Laden und bearbeiten der aktuellen Vorlage 
        AddHandler FormImportVorlage.UcImportVorlageLst1.GvVorlage.FocusedRowObjectChanged,
            Sub(S As Object, e1 As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs)
                Current_DrVorlage = CType(e1.Row, ImportVorlage)
            End Sub
    End Sub

    Private Sub ucImportVorlageDataBase_LoadFirstRuntimeAfter(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.LoadFirstRuntimeAfter
        ' This picks up the row that was already focused before the handler above existed.
        Current_DrVorlage = FocusedDrImportVorlage

        'hier ist alles geladen und kann bearbeitet werden 
    End Sub
    Private Sub InitViewAndEditors()

        ' Column infos for ImportVorlage are matched to the editors in the root group of the
        ' layout control, and their editors feed the two helpers below.
        Dim layoutControlItemColumnInfos As List(Of DorraLor.Dx.FktColumnInfoLayoutControl.LayoutControlItemColumnInfo) = DorraLor.Dx.FktColumnInfoLayoutControl.AssignColumnInfosToEditorsInLayoutControlGroups(Of ImportVorlage)(New List(Of DevExpress.XtraLayout.LayoutControlGroup) From {LacImportVorlageDataBase.Root}, Nothing, True)
        Dim baseEdits = DorraLor.Extensions.ExtensionsLayoutControlHilfen.GetBaseEdits(layoutControlItemColumnInfos)
        Dim BindeBaseEditsToGridViewHelper As New BindBaseEditsToGridViewHelper(FormImportVorlage.UcImportVorlageLst1.GvVorlage, baseEdits, True)
        Dim SaveHelper As New DorraLor.Xpo.WinForms.Helpers.SaveOnBaseEditsValidateHelper(baseEdits)
    End Sub

    Private Sub LcgDatenbankZugang_CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles LcgDatenbankZugang.CustomButtonClick
        ' The click runs through TrySub1 rather than calling DoHeaderClick directly.
        Me.TrySub1(Of DevExpress.XtraBars.Docking2010.BaseButtonEventArgs)(AddressOf DoHeaderClick, e, True, Nothing)
    End Sub

    Private Sub QueryDesigner_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        ' Each change is saved at once, so edits made in the dialog persist however it is closed.
        Select Case e.PropertyName
            Case "ConnectionString"
                Dim designer = CType(sender, DorraLor.Controls.UcQueryDesigner)

                Current_DrVorlage.DbConnectionString = designer.ConnectionString
                Current_DrVorlage.Save()

            Case "QueryString"
                Dim designer = CType(sender, DorraLor.Controls.UcQueryDesigner)

                Current_DrVorlage.DbQueryXml = designer.QueryString
                Current_DrVorlage.Save()
        End Select
    End Sub

    Private Sub DoHeaderClick(ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs)
        ' Buttons are told apart by their tag text, and a tag other than BUILD or TEST does
        ' nothing.
        Select Case e.Button.Properties.Tag.ToString
            Case "BUILD"
                Using f As New fQueryDesigner()
                'eingabe anzeigen 
                f.UcQueryDesigner1.ConnectionString = Current_DrVorlage.DbConnectionString
                f.UcQueryDesigner1.QueryString = Current_DrVorlage.DbQueryXml

                ' The handler is attached only while the dialog is shown and removed before the
                ' form is disposed.
                AddHandler f.UcQueryDesigner1.PropertyChanged, AddressOf QueryDesigner_PropertyChanged
                f.ShowDialog(Me)
                RemoveHandler f.UcQueryDesigner1.PropertyChanged, AddressOf QueryDesigner_PropertyChanged
                End Using

            Case "TEST"

                Dim QueryHelper As New DorraLor.Xpo.WinForms.Helpers.QueryExecuteHelper
                QueryHelper.ConnectionString = Current_DrVorlage.DbConnectionString
                QueryHelper.SqlQueryXml = Current_DrVorlage.DbQueryXml

                Dim tbl = QueryHelper.DoExecute(Of RsTable)()
                ' When the query returns no table, nothing is shown.
                If tbl Is Nothing Then Exit Sub

                fShowDataEndUser.DoShowDataSource(Me, tbl)
        End Select
    End Sub
End Class
End Namespace
