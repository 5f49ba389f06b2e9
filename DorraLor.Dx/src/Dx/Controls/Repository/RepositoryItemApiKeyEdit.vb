' Defines three DevExpress repository items. Each registers its editor type and adds a tagged
' glyph button that opens a dialog to fill the editor's value. The SMTP item edits a copy of the
' editor's ISmtpServer in fSmtpServer, then writes accepted changes back. The hex-key item shows
' EditHexKeyForm and works out the key size first. The filename item shows a folder, open or save
' dialog, with events around it. The click handlers set the value directly when the editor owns
' this item; otherwise they treat the editor as hosted in a GridControl and write through the
' focused GridView.
Imports DorraLor.Crypt
Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Forms
Imports DorraLor.Extensions
Imports DorraLor.Infos.Mail
Imports DorraLor.Interfaces
Imports DorraLor.WinForms

Namespace Dx.Controls.Repository
<DevExpress.XtraEditors.Registrator.UserRepositoryItem("RegisterSmtpServerEdit")> _
Partial Public Class RepositoryItemSmtpServerEdit
 Inherits DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit


  ''' <summary>
  ''' The click handler reacts only to a button carrying this tag, so buttons added elsewhere pass
  ''' through untouched.
  ''' </summary>
  Const coTag As String = "SmtpServerButton"

  ''' <summary>Damit kann ein ApiKey zu einem Programmnamen gefunden werden</summary>
  Public Property Key As String = ""

  ''' <summary>
  ''' Must equal the name passed to the registry and returned by EditorTypeName, or DevExpress
  ''' cannot pair the editor with this item.
  ''' </summary>
  Public Const CustomEditName = "SmtpServerEdit"

  ''' <summary>
  ''' Runs once, before the type is first used, so the editor is registered before any instance
  ''' exists.
  ''' </summary>
  Shared Sub New()
    RegisterSmtpServerEdit()
  End Sub


  Public Sub New()

    MyBase.New

    Me.ValidateOnEnterKey = True
  End Sub


  Public Overrides ReadOnly Property EditorTypeName() As String
    Get
      Return CustomEditName
    End Get
  End Property


  Public Shared Sub RegisterSmtpServerEdit()
    Dim defaultIcon As Image = Nothing

    ' Pairs the editor control with this item and reuses the plain ButtonEdit view info and
    ' painter; no toolbox icon is given.
    DevExpress.XtraEditors.Registrator.EditorRegistrationInfo.Default.Editors.Add(New DevExpress.XtraEditors.Registrator.EditorClassInfo(CustomEditName, GetType(SmtpServerEdit), GetType(RepositoryItemSmtpServerEdit), GetType(DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo), New DevExpress.XtraEditors.Drawing.ButtonEditPainter, True, defaultIcon))
  End Sub


  ''' <summary>
  ''' Does not call MyBase, so the tagged glyph is the only default button.
  ''' </summary>
  Public Overrides Sub CreateDefaultButton()
    Dim EdBtn As New DevExpress.XtraEditors.Controls.EditorButton()

    With EdBtn
      .Tag = coTag
      .Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
      .IsDefaultButton = True
    End With

    Buttons.Add(EdBtn)
  End Sub


  Private Sub RepositoryItemSmtpServerEdit_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles MyBase.ButtonClick
    '  Hier wird der Entscheid getroffen, ob hier geöffnet oder gelöscht werden muss
    Dim eBtn = e.Button

    ' Buttons without this tag, such as ones added by the user, are ignored.
    If CStr(eBtn.Tag) <> coTag Then Exit Sub

    ' DirectCast throws InvalidCastException if the sender is not a SmtpServerEdit.
    Dim MyEditor = DirectCast(sender, SmtpServerEdit)

    ' The editor owns this item when standalone; any other editor is treated as an in-place editor
    ' whose parent may be a GridControl.
    If MyEditor.Properties Is Me Then
      '  Bearbeiten des Buttons direkt auf diesem Control

      Dim SmtpServerInfo As SmtpServerInfo = DoGetNewSmtpServerInfo(MyEditor)

      '  Sicherstellen, dass der bearbeitete Wert rückgeschrieben wird
      MyEditor.Refresh()

    Else
      '  Bearbeiten des Buttons eines ButtonEdit, das in einem GrisControl liegt
      Dim GridCtl = TryCast(MyEditor.Parent, DevExpress.XtraGrid.GridControl)

      If GridCtl IsNot Nothing Then
        Dim GridView = TryCast(GridCtl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)

        If GridView IsNot Nothing Then
          Dim NewSmtpServerInfo As SmtpServerInfo = DoGetNewSmtpServerInfo(MyEditor)

          ' A Nothing result (dialog not accepted) leaves the cell as it was; otherwise the copy
          ' becomes the focused cell's value.
          If NewSmtpServerInfo IsNot Nothing Then GridView.SetFocusedValue(NewSmtpServerInfo)

          '  Datenbindung auffrischen
          GridView.RefreshEditor(True)
        End If
      End If
    End If


  End Sub


  ''' <summary>
  ''' The ISmtpServer the editor holds; an empty editor gets a new SmtpServerInfo as its value, so
  ''' the dialog's result lands in the editor.
  ''' </summary>
  Private Function GetISmtpServerInfoFromEditor(ByVal Editor As SmtpServerEdit) As ISmtpServer
    Dim SmtpServer As ISmtpServer = TryCast(Editor.EditValue, ISmtpServer)
    If SmtpServer Is Nothing Then
      SmtpServer = New SmtpServerInfo()
      Editor.EditValue = SmtpServer
    End If
    Return SmtpServer
  End Function

  ''' <summary>
  ''' The dialog works on a copy, so cancelling leaves the editor's object untouched. On acceptance
  ''' the copy is assigned back onto that object, which is then saved or has its edit committed.
  ''' Returns the copy, or Nothing when Dlg.Uebernommen is not set.
  ''' </summary>
  Private Function DoGetNewSmtpServerInfo(ByVal Editor As SmtpServerEdit) As SmtpServerInfo
    Dim SmtpServer As ISmtpServer = GetISmtpServerInfoFromEditor(Editor)
    Dim NewSmtpServerInfo As New SmtpServerInfo()

    ' Copying first means the dialog starts from the current values without altering them.
    NewSmtpServerInfo.AssignFrom(SmtpServer)

    Using Dlg As New fSmtpServer()

    ' The dialog receives the copy together with its FromAdress as ZielAdresse.
    Dlg.SmtpServerInfo = NewSmtpServerInfo
    Dlg.Parameter.ZielAdresse = NewSmtpServerInfo.FromAdress
    Dlg.ShowDialog()

    If Dlg.Uebernommen Then
      ' Reads the dialog's property again, because the dialog may hand back a different object
      ' than the one it was given.
      Dim NewSmtpServerInfo2 As SmtpServerInfo = Dlg.SmtpServerInfo

      NewSmtpServerInfo2.AssignTo(SmtpServer)

      ' Only one commit path runs: DoSave when the object implements ISaveableObject, otherwise
      ' EndEdit when it implements IEditableObject, otherwise none.
      Dim SaveableObject As ISaveableObject = TryCast(SmtpServer, ISaveableObject)
      If SaveableObject IsNot Nothing Then
        SaveableObject.DoSave()
      Else
        Dim iEdObj As System.ComponentModel.IEditableObject = TryCast(SmtpServer, System.ComponentModel.IEditableObject)
        If iEdObj IsNot Nothing Then iEdObj.EndEdit()
      End If

      Return NewSmtpServerInfo
    Else
      Return Nothing
    End If
    End Using

  End Function

End Class


''' <summary>
''' A memo-ex editor whose text box is hidden. The hex key is therefore shown through the memo popup
''' and changed through the glyph button's dialog.
''' </summary>
<DevExpress.XtraEditors.Registrator.UserRepositoryItem("RegisterHexKeyEdit")> _
Public Class RepositoryItemHexKeyEdit
  Inherits DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit

  Const coTag As String = "HexKeyButton"

  Public Const CustomEditName = "HexKeyEdit"

  ''' <summary>
  ''' -1 means no fixed size; GetSize then derives one.
  ''' </summary>
  <System.ComponentModel.DefaultValue(-1)> _
  Public Property KeySize As Integer = -1


  Shared Sub New()
    RegisterHexKeyEdit()
  End Sub


  Public Sub New()
    MyBase.New()

    Me.ValidateOnEnterKey = True
    Me.ShowIcon = False
    ' HideTextEditor keeps the user from typing into the editor field directly.
    TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
  End Sub


  Public Overrides ReadOnly Property EditorTypeName() As String
    Get
      Return CustomEditName
    End Get
  End Property


  Public Shared Sub RegisterHexKeyEdit()
    Dim defaultIcon As Image = Nothing

    DevExpress.XtraEditors.Registrator.EditorRegistrationInfo.Default.Editors.Add(New DevExpress.XtraEditors.Registrator.EditorClassInfo(CustomEditName, GetType(HexKeyEdit), GetType(RepositoryItemHexKeyEdit), GetType(DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo), New DevExpress.XtraEditors.Drawing.ButtonEditPainter, True, defaultIcon))
  End Sub


  ''' <summary>
  ''' The getter returns True whatever the setter passed to the base, so the item always reports
  ''' itself read-only.
  ''' </summary>
  Public Overrides Property [ReadOnly] As Boolean
    Get
      Return True
    End Get
    Set(value As Boolean)
      MyBase.ReadOnly = value
    End Set
  End Property


  ''' <summary>
  ''' Unlike the SMTP item, the base memo button is kept and the tagged glyph is added after it.
  ''' </summary>
  Public Overrides Sub CreateDefaultButton()
    MyBase.CreateDefaultButton()

    Dim Btn As New DevExpress.XtraEditors.Controls.EditorButton()

    With Btn
      .Tag = coTag
      .Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
      .IsDefaultButton = True
    End With

    Buttons.Add(Btn)
  End Sub


  Private Sub RepositoryItemHexKeyEdit_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles MyBase.ButtonClick
    '  Hier wird der Entscheid getroffen, ob hier geöffnet oder gelöscht werden muss
    Dim eBtn = e.Button

    If CStr(eBtn.Tag) <> coTag Then Exit Sub

    Dim MyEditor = DirectCast(sender, HexKeyEdit)

    If MyEditor.Properties Is Me Then
      '  Bearbeiten des Buttons direkt auf diesem Control
      Dim NewValue As String = DoGetValue(MyEditor, eBtn)

      ' An empty result leaves the text unchanged, so an accepted empty key cannot clear the
      ' field.
      If NewValue <> "" Then MyEditor.Text = NewValue

    Else
      '  Bearbeiten des Buttons eines ButtonEdit, das in einem GrisControl liegt
      Dim GridCtl = TryCast(MyEditor.Parent, DevExpress.XtraGrid.GridControl)

      If GridCtl IsNot Nothing Then
        Dim GridView = TryCast(GridCtl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)

        If GridView IsNot Nothing Then
          Dim NewValue As String = DoGetValue(MyEditor, eBtn)

          ' Same empty-string rule as the standalone path, applied to the focused grid cell.
          If NewValue <> "" Then GridView.SetFocusedValue(NewValue)

          '  Datenbindung auffrischen
          GridView.RefreshEditor(True)
        End If
      End If
    End If


  End Sub


  ''' <summary>
  ''' Builds a HexKey from the current text and the computed size, then shows the form modally with
  ''' the editor as owner. Returns the form's key string when resUebernommen is set. Otherwise
  ''' returns the current text, so callers may write the same value back.
  ''' </summary>
  Private Function DoGetValue(ByVal Editor As HexKeyEdit, ByVal Btn As DevExpress.XtraEditors.Controls.EditorButton) As String
    Dim keySize As Integer = GetSize(Editor)
    Using EditHexKeyDlgForm As New EditHexKeyForm()
    Dim HexKey As New HexKey() With {.KeySize = keySize, .HexKeyString = Editor.Text}

    EditHexKeyDlgForm.HexKey = HexKey
    EditHexKeyDlgForm.ShowDialog(Editor)

    If EditHexKeyDlgForm.resUebernommen Then
      Return EditHexKeyDlgForm.HexKey.HexKeyString
    End If
    End Using

    ' Reached after the Using block has disposed the form, when the dialog was not accepted.
    Return Editor.Text
  End Function


  ''' <summary>
  ''' Precedence: a KeySize of zero or more wins; otherwise the size comes from the column info of
  ''' the first EditValue binding; otherwise 16 is used. A MaxLength of 255 is skipped and falls
  ''' through to 16.
  ''' </summary>
  Private Function GetSize(Editor As HexKeyEdit) As Integer
    Dim KeySize As Integer = Me.KeySize

    If KeySize < 0 Then
      ' Only the first binding found for EditValue is used.
      Dim Bindings As List(Of System.Windows.Forms.Binding) = FktDataBinding.Get_Bindings_fuer_PropertyName(Editor, "EditValue")

      '  Eigentlich sollte es gar nicht anders gehen. Über Daten-Binding wird festgelegt, was bearbeitet wird
      If Bindings IsNot Nothing AndAlso Bindings.Count > 0 Then
        Dim Binding As System.Windows.Forms.Binding = Bindings(0)
        Dim TypeDatenClass As Type = Binding.DataSource.GetType()
        Dim CIs As Global.DorraLor.Helpers.TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeDatenClass)
        ' The column is found by the binding's member name on the data source's type.
        Dim CI As Global.DorraLor.Helpers.ColumnInfo = CIs.ColumnInfoLst.GetItemByFieldName(Binding.BindingMemberInfo.BindingMember)

        If CI IsNot Nothing Then
          If CI.RepositoryInfo.MaxLength <> 255 Then
            ' MaxLength counts hex characters, halved to get the size. For example, 64 gives 32.
            ' CInt rounds halves to even, so 33 gives 16 while 35 gives 18.
            KeySize = CInt(CI.RepositoryInfo.MaxLength / 2)
          End If
        End If
      End If
    End If

    If KeySize < 0 Then
      KeySize = 16
    End If

    Return KeySize
  End Function


End Class


<DevExpress.XtraEditors.Registrator.UserRepositoryItem("RegisterFilenameEdit")> _
Public Class RepositoryItemFilenameEdit
  Inherits DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit


  ''' <summary>
  ''' Tag of the default button, which picks a folder or file name.
  ''' </summary>
  Const coTagGetFilename As String = "FilenameButton"
  ''' <summary>
  ''' Tag of the optional button added by AddButtonFileOpen, which opens the named file.
  ''' </summary>
  Const coTagOpenFile As String = "OpenFile"

  ''' <summary>
  ''' Handlers may overwrite FolderOrFilename; the caller reads it back afterwards.
  ''' </summary>
  Public Class DialogEventArgs
    Inherits EventArgs

    Public Sub New(ByVal FolderOrFilename As String)
      Me.FolderOrFilename = FolderOrFilename
    End Sub

    Public Property FolderOrFilename As String
  End Class


  ''' <summary>Wird vor OpenFileDialog und vor OpenFolderDialog aufgerufen</summary>
  Public Event ShowingDialog As EventHandler(Of DialogEventArgs)

  ''' <summary>Wird nach OpenFileDialog und vor OpenFolderDialog aufgerufen, wenn ein Ordner oder File ausgewählt wurde</summary>
  Public Event ClosingDialog As EventHandler(Of DialogEventArgs)

  ''' <summary>Damit kann ein Filename zu einem Programmnamen gefunden werden</summary>
  Public Property Key As String = ""

  ''' <summary>Filtertext für den File Open Dialog</summary>
  Public Property Filter As String

  ''' <summary>Titel für den File Open Dialog</summary>
  Public Property Titel As String = ""

  ''' <summary>Filterindex für den File Open Dialog</summary>
  Public Property FilterIndex As Integer = 1

  ''' <summary>Wahl ob FileOpenDialog oder FileSaveDialog benötigt wird</summary>
  Public Property FileDialogMode As En.FileDialogMode = En.FileDialogMode.OpenFileDialog

  Public Const CustomEditName = "FilenameEdit"


  Shared Sub New()
    RegisterFilenameEdit()
  End Sub


  Public Sub New()

    MyBase.New

    Me.ValidateOnEnterKey = True
  End Sub


  Public Overrides ReadOnly Property EditorTypeName() As String
    Get
      Return CustomEditName
    End Get
  End Property


  Public Shared Sub RegisterFilenameEdit()
    Dim defaultIcon As Image = Nothing

    DevExpress.XtraEditors.Registrator.EditorRegistrationInfo.Default.Editors.Add(New DevExpress.XtraEditors.Registrator.EditorClassInfo(CustomEditName, GetType(FilenameEdit), GetType(RepositoryItemFilenameEdit), GetType(DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo), New DevExpress.XtraEditors.Drawing.ButtonEditPainter, True, defaultIcon))
  End Sub


  Public Overrides Sub CreateDefaultButton()
    Dim EdBtn As New DevExpress.XtraEditors.Controls.EditorButton()

    With EdBtn
      .Tag = coTagGetFilename
      .Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
      .ToolTip = "Datei auswählen"
      .IsDefaultButton = True
    End With

    Buttons.Add(EdBtn)
  End Sub


  ''' <summary>
  ''' Adds a non-default OK-kind button and returns it so the caller can adjust it. Each call adds
  ''' another button.
  ''' </summary>
  Public Function AddButtonFileOpen() As DevExpress.XtraEditors.Controls.EditorButton
    Dim EdBtn As New DevExpress.XtraEditors.Controls.EditorButton()

    With EdBtn
      .Tag = coTagOpenFile
      .Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.OK
      .ToolTip = "Datei öffnen"
      .IsDefaultButton = False
    End With

    Buttons.Add(EdBtn)

    Return EdBtn
  End Function


  Private Sub RepositoryItemFilenameEdit_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles MyBase.ButtonClick
    Dim iEditor As FilenameEdit = sender

    mFktDirekt.TrySub(iEditor, Sub() DoRepositoryItemFilenameEdit_ButtonClick(iEditor, e), True, Nothing)
  End Sub


  Private Sub DoRepositoryItemFilenameEdit_ButtonClick(ByVal Editor As FilenameEdit, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)
    '  Hier wird der Entscheid getroffen, ob hier geöffnet oder gelöscht werden muss
    Dim eBtn = e.Button

    ' Tags other than the two constants do nothing.
    Select Case CStr(eBtn.Tag)
      Case coTagGetFilename
        '  Hier wird ein Folder oder Filename für dieses Control ausgewählt

        If Editor.Properties Is Me Then
          '  Bearbeiten des Buttons direkt auf diesem Control
          Dim NewFolderOrFilename As String = DoGetNewFolderOrFilename(Editor, eBtn)

          ' An empty result (cancelled or vetoed) keeps the current text.
          If NewFolderOrFilename <> "" Then Editor.Text = NewFolderOrFilename

        Else
          '  Bearbeiten des Buttons eines ButtonEdit, das in einem GrisControl liegt
          Dim GridCtl = TryCast(Editor.Parent, DevExpress.XtraGrid.GridControl)

          If GridCtl IsNot Nothing Then
            Dim GridView = TryCast(GridCtl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)

            If GridView IsNot Nothing Then
              Dim NewFolderOrFilename As String = DoGetNewFolderOrFilename(Editor, eBtn)

              If NewFolderOrFilename <> "" Then GridView.SetFocusedValue(NewFolderOrFilename)

              '  Datenbindung auffrischen
              GridView.RefreshEditor(True)
            End If
          End If
        End If

      Case coTagOpenFile
        '  Das in Editor.Text ausgewählet File öffnen

        Dim FilenameToOpen As String = ""

        ' For an in-place grid editor, CloseAndUpdate posts and closes the active editor before
        ' Editor.Text is read.
        If Editor.Properties IsNot Me Then
          Dim GridCtl = TryCast(Editor.Parent, DevExpress.XtraGrid.GridControl)
          If GridCtl IsNot Nothing Then
            Dim GridView = TryCast(GridCtl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)
            If GridView IsNot Nothing Then
              GridView.CloseAndUpdate()
            End If
          End If
        End If

        '  Das in Editor.Text ausgewählet File öffnen
        FilenameToOpen = Editor.Text

        ' An empty name opens nothing.
        If FilenameToOpen <> "" Then OpenFile(FilenameToOpen)

    End Select

  End Sub


  Private Sub OpenFile(Filename As String)
    WinForms.FktApi.OpenFilename(Filename)
  End Sub


  ''' <summary>Löst die Events aus und gibt das Result zurück</summary>
  Private Function DoGetNewFolderOrFilename(ByVal Editor As FilenameEdit, ByVal Btn As DevExpress.XtraEditors.Controls.EditorButton) As String
    Dim FileFolderDialog As Object = Nothing
    Dim NewFilename As String = ""
    Dim InitFolder As String = ""
    Dim InitFilename As String = ""

    ' ShowingDialog handlers can replace the starting path that seeds the dialog.
    Dim EventArgs As New DialogEventArgs(Editor.Text)
    RaiseEvent ShowingDialog(Me, EventArgs)

    ' The start folder and name come only when the editor text is non-empty. Otherwise a handler's
    ' replacement is ignored. For example, text "C:\Data\a.txt" gives folder "C:\Data" and name
    ' "a.txt".
    If Editor.Text <> "" Then
      InitFolder = System.IO.Path.GetDirectoryName(EventArgs.FolderOrFilename)
      InitFilename = System.IO.Path.GetFileName(EventArgs.FolderOrFilename)
    End If

    '  Dialog vorbereiten
    Select Case FileDialogMode
      ' Folder mode sets only the start folder and title; Filter, FilterIndex and the start name
      ' are not used.
      Case En.FileDialogMode.OpenFolderDialog
        '  FolderSelectDialog wiederverwenden, damit im Netz funktioniert
        Dim fbd As New Global.DorraLor.WinForms.Components.cFolderSelectDialog()
        fbd.InitialDirectory = InitFolder
        fbd.Title = Titel
        FileFolderDialog = fbd

      Case En.FileDialogMode.OpenFileDialog
        Dim OpenFileDialog As New OpenFileDialog()
        OpenFileDialog.Filter = Filter
        OpenFileDialog.FilterIndex = FilterIndex
        OpenFileDialog.Title = Titel
        OpenFileDialog.InitialDirectory = InitFolder
        OpenFileDialog.FileName = InitFilename
        FileFolderDialog = OpenFileDialog

      Case En.FileDialogMode.SaveFileDialog
        Dim SaveFileDialog As New SaveFileDialog()
        SaveFileDialog.Filter = Filter
        SaveFileDialog.FilterIndex = FilterIndex
        SaveFileDialog.Title = Titel
        SaveFileDialog.InitialDirectory = InitFolder
        SaveFileDialog.FileName = InitFilename
        FileFolderDialog = SaveFileDialog

    End Select

    ' The prepared dialog, Key and Tag go to the global hook, which may change the dialog or
    ' cancel. On cancel "" is returned, which callers treat as no change.
    Dim EventArgs2 = DorraLor.GlobalEvents.OnShowingDialog(Me, Key, FileFolderDialog, Me.Tag)
    If EventArgs2.Cancel Then Return ""

    '  Dialog öffnen und Result holen
    Select Case FileDialogMode
      Case En.FileDialogMode.OpenFolderDialog
        Dim fbd As Global.DorraLor.WinForms.Components.cFolderSelectDialog = FileFolderDialog
        ' This dialog's ShowDialog returns a Boolean, unlike the DialogResult of the file dialogs.
        If fbd.ShowDialog(Editor) Then
          NewFilename = fbd.FileName
        End If

      Case En.FileDialogMode.OpenFileDialog
        Dim OpenFileDialog As OpenFileDialog = FileFolderDialog
        If OpenFileDialog.ShowDialog(Editor) = DialogResult.OK Then
          NewFilename = OpenFileDialog.FileName
        End If

      Case En.FileDialogMode.SaveFileDialog
        Dim SaveFileDialog As SaveFileDialog = FileFolderDialog
        If SaveFileDialog.ShowDialog(Editor) = DialogResult.OK Then
          NewFilename = SaveFileDialog.FileName
        End If

    End Select

    '  Folder oder Filename welches ausgewählt wurde anmelden
    If NewFilename <> "" Then
      ' ClosingDialog fires only when something was chosen, and its handlers may rewrite the
      ' returned path.
      Dim EventArgs3 As New DialogEventArgs(NewFilename)
      RaiseEvent ClosingDialog(Me, EventArgs3)

      NewFilename = EventArgs3.FolderOrFilename
    End If

    Return NewFilename
  End Function


  ''' <summary>
  ''' Copies the dialog settings from the attribute. With ShowFileOpenButton set, every call adds
  ''' one more open button.
  ''' </summary>
  Public Sub AssignFromIsFilenameAttribute(ByVal AttFile As DorraLor.Attr.Daten.IsFilenameAttribute)
    Me.Key = AttFile.Key
    Me.Filter = AttFile.Filter
    Me.FilterIndex = AttFile.FilterIndex
    Me.FileDialogMode = AttFile.FileDialogMode
    Me.Titel = AttFile.Titel
    If AttFile.ShowFileOpenButton Then Me.AddButtonFileOpen()
  End Sub

End Class


End Namespace
