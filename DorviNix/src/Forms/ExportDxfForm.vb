' Drives a dialog that exports an optimisation project to DXF. When the handle is first created,
' DoInit fills in default settings and derives a default folder and file name. It then binds the
' editors to the settings object and to Model, and watches for setting changes. The FileJePackage
' setting decides whether the user edits a single target file or a folder, both in the layout and
' in DoExport. The Save button only raises the Action event, so saving is left to whoever
' subscribes.
Imports DorviNix.Helpers
Imports DorviNix.Settings
Imports DorraLor.Dx
Imports DorraLor.Extensions

Namespace Forms
Public Class ExportDxfForm
  Inherits DorraLor.Dx.Forms.BaseForm(Of ExportDxfForm.ParametersIn, ExportDxfForm.ParametersOut)

  Public Class ParametersIn
    Property SettingsExportDxf As SettingsExportDxf
    Property OptiOnlineProject As CutOptiOnlineObjects.OptiOnlineProject
    Property ReplacePaths As DorraLor.Helpers.ReplaceValueList
    Property CurrentPackage As RensaBex.OptiObjects.Package
  End Class

  Public Class ParametersOut
  End Class

  Public Class ModelClass
    Property FullFilename As String
    Property Folder As String
  End Class

#Region "Ereignismeldung an sic selbst"
  ''' <summary>
  ''' Save is the only action defined that the form reports to its subscribers.
  ''' </summary>
  Public Enum ActionTypEnum
    Save
  End Enum

  Public Class ActionEventArgs
    Inherits EventArgs

    Public ReadOnly Property ActionTyp As ActionTypEnum

    Public Sub New(ActionTyp As ActionTypEnum)
      Me.ActionTyp = ActionTyp
    End Sub
  End Class

  Public Event Action As EventHandler(Of ActionEventArgs)

  Private Sub OnAction(ActionTyp As ActionTypEnum)
    RaiseEvent Action(Me, New ActionEventArgs(ActionTyp))
  End Sub
#End Region ' Ereignismeldung an sic selbst#

  ''' <summary>
  ''' Bound to the FullFilename and Folder editors in InitEditors, so DoExport reads what the user
  ''' entered.
  ''' </summary>
  Private Property Model As New ModelClass


  Private Sub ExportDxfForm_HandleCreatingFirstRuntime(sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
    TrySub(Sub()
             DoInit()
           End Sub, True)
  End Sub

  Private Sub ExportDxfForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
    DoVisiblen()
    Text &= $", Projektname: '{ArgsIn.OptiOnlineProject.Source.ProjectName}'"
  End Sub

  ''' <summary>
  ''' ReplacePaths and OptiOnlineProject must be set; only SettingsExportDxf gets a default. If the
  ''' sanitized project name is empty, the file becomes "Datei.dxf" inside the resolved standard
  ''' folder.
  ''' </summary>
  Private Sub DoInit()
    If ArgsIn.SettingsExportDxf Is Nothing Then
      ArgsIn.SettingsExportDxf = New SettingsExportDxf
    End If
    Dim FolderMask As String = ArgsIn.ReplacePaths.GetChangedToFolderReal(ArgsIn.SettingsExportDxf.StandardFolderMask)
    Dim FnValid As String = DorraLor.FktFiles.GetValidFilename(ArgsIn.OptiOnlineProject.Source.ProjectName)
    If FnValid = "" Then FnValid = "Datei"
    Model.FullFilename = IO.Path.Combine(FolderMask, FnValid & ".dxf")
    Model.Folder = FolderMask
    InitEditors()
    ' Subscribed after binding, so toggling FileJePackage in the generated editors swaps the
    ' visible folder and file fields.
    AddHandler ArgsIn.SettingsExportDxf.PropertyChanged, AddressOf EhSettingsExportDxf_PropertyChanged
  End Sub

  Private Sub InitEditors()
    Dim ColumnInfoBaseEdits = FktColumnInfoLayoutControl.CreateControlsForTypeInLayoutControlGroup(Of SettingsExportDxf)(LcgSettings)
    FktBaseEdits.BindBaseEditsToObject(ColumnInfoBaseEdits.GetBaseEdits, ArgsIn.SettingsExportDxf)

    FktBaseEdits.BindBaseEditsToObject(New DevExpress.XtraEditors.BaseEdit() {FullFilename, Folder}, Model)
  End Sub

  Private Sub EhSettingsExportDxf_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
    Select Case e.PropertyName
      Case "FileJePackage"
        DoVisiblen()
    End Select
  End Sub

  Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
    OnAction(ActionTypEnum.Save)
  End Sub

  Private Sub BtnDoExport_Click(sender As Object, e As EventArgs) Handles BtnDoExport.Click
    TrySub(Sub()
             DoExport()
           End Sub, True)
  End Sub

  Private Sub DoExport()
    ' With FileJePackage set and Folder "Out", output goes to "Out". If Folder is empty or
    ' FileJePackage is off, the directory of FullFilename is used, so "Out\P.dxf" gives "Out".
    Dim FolderMask As String = If(ArgsIn.SettingsExportDxf.FileJePackage AndAlso Not String.IsNullOrEmpty(Model.Folder), Model.Folder, IO.Path.GetDirectoryName(Model.FullFilename))
    Dim ExportHelper As New DxfExportHelper(ArgsIn.OptiOnlineProject.CalcProject, ArgsIn.SettingsExportDxf, Model.FullFilename, FolderMask, ArgsIn.CurrentPackage)
    Dim ListFullNames As List(Of String) = ExportHelper.DoExport()
    Dim Ms As String = ""
    ' One file reports its full path; any other count, zero included, reports only the number.
    If ListFullNames.Count = 1 Then
      Ms = $"Projekt wurde nach{vbCrLf}  '{ListFullNames.First}'{vbCrLf}exportiert."
    Else
      Ms = $"Es wurden {ListFullNames.Count} Dateien erzeugt."
    End If
    Me.MsgDX(Ms, MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
  End Sub


  ''' <summary>
  ''' Exactly one of the two editors is shown: the folder for per-package export, otherwise the
  ''' single file name.
  ''' </summary>
  Private Sub DoVisiblen()
    Dim FileJePackage As Boolean = ArgsIn.SettingsExportDxf.FileJePackage
    FktLayoutControl.Visiblen(FileJePackage, LciFolder)
    FktLayoutControl.Visiblen(Not FileJePackage, LciFullFilename)
  End Sub

End Class
End Namespace
