' Extends every ButtonEdit on a form with a COpenSaveInfo and, at run time, makes an editor button
' open a file-open, file-save or folder dialog. The designer stores each editor's settings through
' GetFileInfos/SetFileInfos in InnerDictionary, which is keyed by component. Outside the designer,
' and only while IsActiv is set, EndInit calls DoFirstInit. DoFirstInit prepares the buttons of
' every entry whose Use flag is set and hooks ButtonClick to EhButtonPressed. The click handler
' raises InfoNotFound and ShowingBefore so the host can supply or cancel settings, shows the
' dialog, and writes the chosen path back.
Imports System.ComponentModel

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

Imports DorraLor.Components
Imports DorraLor.Dx.Components.Helpers

Namespace Dx.Components
''' <summary>
''' öffnet Dialoge für File und Folder, wenn Button-Tag mit 'FileActions' beginnt
''' </summary>
<ProvideProperty("FileInfos", GetType(Component))>
<Description("öffnet Dialoge für File und Folder, wenn Button-Tag mit 'FileActions' beginnt")>
<ToolboxBitmap("D:\Projekte\Net\Base\trBaseDx\Components\Bild\Save16.png")>
Public Class FileOpenSaveProvider
    Inherits ComponentWithContainer
    Implements IExtenderProvider, ISupportInitialize

    Public Event ShowingBefore(Sender As FileOpenSaveProvider, e As eShowingBefore)
    Public Event InfoNotFound(Sender As FileOpenSaveProvider, e As eInfoNotFound)

    ''' <summary>
    ''' DoFirstInit writes this tag on the buttons it creates. ClearButtons keeps only buttons whose
    ''' tag equals it exactly, while EhButtonPressed accepts any tag that starts with it, ignoring
    ''' case.
    ''' </summary>
    Private Const coTagName = "FileActions"

    Private m_InnerDictionary As COpenSaveInfos

    Public Sub New()
        MyBase.New
        Me.IsActiv = True
        m_InnerDictionary = New COpenSaveInfos
    End Sub

#Region " ExtenderProvider "

    ''' <summary>
    ''' dieser Tag wird zur laufzeit Integer den Button geschrieben
    ''' </summary>
    <Description("dieser Tag wird zur laufzeit Integer den Button geschrieben")>
    Public ReadOnly Property TagName As String
        Get
            Return coTagName
        End Get
    End Property

    <DefaultValue(True)>
    Public Property IsActiv As Boolean

    ''' <summary>
    ''' Counts only the entries whose Use flag is set, which are the ones DoFirstInit wires up.
    ''' </summary>
    Public ReadOnly Property UsedObjectsCount As Integer
        Get
            Dim anz As Integer = 0
            For Each Ins As COpenSaveInfo In Me.InnerDictionary.Values
                If Ins.Use Then anz += 1
            Next
            Return anz
        End Get
    End Property

    Public ReadOnly Property Info As String
        Get
            Return $"FileInfos für: 'ButtonEdit'"
        End Get
    End Property


    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property InnerDictionary As COpenSaveInfos
        Get
            Return m_InnerDictionary
        End Get
        Set(value As COpenSaveInfos)
            m_InnerDictionary = value
        End Set
    End Property


    ''' <summary>
    ''' For a component that is not registered yet, this returns a new COpenSaveInfo without storing
    ''' it; only SetFileInfos adds entries. If construction throws, a message box appears and
    ''' Nothing is returned.
    ''' </summary>
    Public Function GetFileInfos(item As Component) As COpenSaveInfo
        If Me.InnerDictionary.ContainsKey(item) Then
            Return Me.InnerDictionary.Item(item)
        Else
            Dim Info As COpenSaveInfo = Nothing
            Try
                Info = New COpenSaveInfo
            Catch ex As Exception
                MsgBox($"GetFileInfos" & vbNewLine & ex.Message)
            End Try
            Return Info
        End If
    End Function

    ''' <summary>
    ''' Overwrites an existing entry or adds a new one; failures show a message box instead of
    ''' propagating.
    ''' </summary>
    Public Sub SetFileInfos(item As Component, value As COpenSaveInfo)
        Try
            If Me.InnerDictionary.ContainsKey(item) Then
                Me.InnerDictionary.Item(item) = value
            Else
                Me.InnerDictionary.Add(item, value)
            End If
        Catch ex As Exception
            MsgBox($"SetFileInfos" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Restricts the FileInfos property to ButtonEdit and editors derived from it.
    ''' </summary>
    Public Function CanExtend(extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
        Dim t As Type = extendee.GetType()
        Return GetType(ButtonEdit).IsAssignableFrom(t)
    End Function

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub
    ''' <summary>
    ''' Runs after the form's initialization code has filled the dictionary, so DoFirstInit sees
    ''' every entry; in the designer no handlers are attached.
    ''' </summary>
    Public Sub EndInit() Implements ISupportInitialize.EndInit
        If Me.IsDesignerHosted Then
            Exit Sub
        End If
        If Me.IsActiv = True Then mFktDirekt.TrySub(Me.ContainerControl, AddressOf DoFirstInit, True, Nothing)
    End Sub


#End Region


    Private Sub DoFirstInit()
        If Me.IsActiv = False Then Exit Sub

        ' Each key is treated as a ButtonEdit here, which CanExtend guarantees for entries set
        ' through the designer.
        For Each kvP As KeyValuePair(Of ButtonEdit, COpenSaveInfo) In Me.InnerDictionary
            If kvP.Value.Use = True Then
                Dim ButtonEdit As ButtonEdit = kvP.Key

                Dim re As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit = ButtonEdit.Properties
                re.BeginUpdate()
                ' With ClearButtons set, every button that is not tagged coTagName is removed
                ' first.
                If kvP.Value.ClearButtons Then ClearButtons(re)

                Dim but As EditorButton = Nothing
                ' A tagged ellipsis button is created only when no buttons remain. Otherwise the
                ' first existing button is left unchanged, and it opens a dialog only if its own
                ' Tag already starts with "FileActions".
                If re.Buttons.Count = 0 Then
                    but = New EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "Auswahldialog öffnen")
                    but.Tag = coTagName

                    re.Buttons.Add(but)
                Else
                    but = re.Buttons(0) ' --- mach mir nix
                End If

                re.EndUpdate()
                AddHandler ButtonEdit.ButtonClick, AddressOf EhButtonPressed
            End If
        Next
    End Sub

    Private Sub ClearButtons(Rpi As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit)

        ' Walks backwards so that RemoveAt does not shift indexes that are still to be visited.
        For i As Integer = Rpi.Buttons.Count - 1 To 0 Step -1
            Dim but As EditorButton = Rpi.Buttons(i)
            If coTagName.Equals(but.Tag) Then
                ' nix machen
            Else
                Rpi.Buttons.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub EhButtonPressed(sender As Object, e As ButtonPressedEventArgs)
        ' A Tag that is not a String reaches Ok as Nothing; buttons without the prefix are
        ' ignored.
        Dim tag As String = DorraLor.Extensions.ExtensionsString.Ok(TryCast(e.Button.Tag, String))
        If tag.StartsWith(coTagName, StringComparison.OrdinalIgnoreCase) Then
            Dim ButtonEdit As ButtonEdit = sender
            Dim Info As COpenSaveInfo = Nothing
            If Me.InnerDictionary.ContainsKey(ButtonEdit) Then
                Info = Me.InnerDictionary.Item(sender)

            Else ' --- PropsInfo nicht in Liste
                ' For an editor without an entry, the host's InfoNotFound handler is expected to
                ' set Info or to cancel.
                Dim iNotFound As New eInfoNotFound(ButtonEdit)
                RaiseEvent InfoNotFound(Me, iNotFound)
                If iNotFound.Cancel Then Exit Sub

                Info = iNotFound.Info
            End If

            Select Case Info.Mode
                Case enMode.Open, enMode.Save

                    Dim Text As String = ButtonEdit.Text
                    Dim FileName As String = String.Empty
                    Dim FileTitel As String = String.Empty
                    Dim Path As String = String.Empty
                    ' Example: the text "C:\Data\report.txt" gives FileTitel "report" and Path
                    ' "C:\Data"; if the text is not a valid path, the empty Catch leaves both
                    ' empty.
                    If Text <> String.Empty Then

                        Try
                            FileTitel = System.IO.Path.GetFileNameWithoutExtension(Text)
                            Path = System.IO.Path.GetDirectoryName(Text)

                        Catch ex As Exception
                        End Try
                    End If
                    ' Handlers may replace InitDirectory, which the dialog then uses as its start
                    ' folder, or cancel the dialog entirely.
                    Dim iShowing As New eShowingBefore(ButtonEdit, Info, Path)
                    OnShowingBefore(iShowing)
                    If iShowing.Cancel Then Exit Sub

                    If Info.Mode = enMode.Open Then
                        FileName = WinForms.FktDialogs.Hole_Dateiname_Open(Info.Filter, 0, Info.StandardErweiterung,
                                                                            iShowing.InitDirectory, Info.CheckFileExist,
                                                                           ButtonEdit, FileTitel, Info.Titel)
                    Else
                        FileName = WinForms.FktDialogs.Hole_Dateiname_Save("", Info.Filter, 0,
                                                                Info.StandardErweiterung, iShowing.InitDirectory,
                                                            ButtonEdit, Info.Titel, FileTitel, True)
                    End If

                    ' Only a non-empty result replaces the text; DoValidate then passes it through
                    ' the editor's validation.
                    If FileName <> "" Then
                        ButtonEdit.Text = FileName
                        ButtonEdit.DoValidate()
                    End If

                Case enMode.Folder

                    Dim Text As String = ButtonEdit.Text
                    Dim Path As String = String.Empty

                    If Text <> String.Empty Then

                        Try
                            ' The parent of the current text becomes the start folder, e.g.
                            ' "C:\Data\Sub" gives "C:\Data".
                            Path = System.IO.Path.GetDirectoryName(Text)
                        Catch ex As Exception
                        End Try
                    End If
                    Dim iShowing As New eShowingBefore(ButtonEdit, Info, Path)
                    OnShowingBefore(iShowing)
                    If iShowing.Cancel Then Exit Sub

                    Dim FolderDlg As New DorraLor.WinForms.Components.cFolderSelectDialog()
                    FolderDlg.Title = Info.Titel
                    FolderDlg.InitialDirectory = iShowing.InitDirectory
                    If FolderDlg.ShowDialog(ButtonEdit) Then
                        ButtonEdit.Text = FolderDlg.FileName
                        ButtonEdit.DoValidate()
                    End If

                ' Any mode other than Open, Save or Folder only shows an error message.
                Case Else
                    mFktDirekt.MsgDxEx(ButtonEdit, $"Info.Mode not valid!")

            End Select
        End If
    End Sub


    Private Sub OnShowingBefore(e As eShowingBefore)
        RaiseEvent ShowingBefore(Me, e)
    End Sub


    ''' <summary>
    ''' Raised for an editor that is not in InnerDictionary; the handler sets Info or Cancel.
    ''' </summary>
    Public Class eInfoNotFound
        Inherits CancelEventArgs

        Public Property Info As COpenSaveInfo
        Private mButtonEdit As ButtonEdit


        Public ReadOnly Property ButtonEdit As ButtonEdit
            Get
                Return mButtonEdit
            End Get
        End Property


        Friend Sub New(ButtonEdit As ButtonEdit)
            Me.mButtonEdit = ButtonEdit
        End Sub
    End Class

    ''' <summary>
    ''' Passed to ShowingBefore. Handlers can read ButtonEdit and Info but change only InitDirectory
    ''' and Cancel.
    ''' </summary>
    Public Class eShowingBefore
        Inherits CancelEventArgs

        Private mButtonEdit As ButtonEdit
        Private mInfo As COpenSaveInfo
        Public Property InitDirectory As String

        Public Property ButtonEdit As ButtonEdit
            Get
                Return mButtonEdit
            End Get
            Private Set(value As ButtonEdit)
                mButtonEdit = value
            End Set
        End Property

        Public Property Info As COpenSaveInfo
            Get
                Return mInfo
            End Get
            Private Set(value As COpenSaveInfo)
                mInfo = value
            End Set
        End Property

        Friend Sub New(ButtonEdit As ButtonEdit, Info As COpenSaveInfo, InitDirectory As String)
            Me.ButtonEdit = ButtonEdit
            Me.Info = Info
            Me.InitDirectory = InitDirectory
        End Sub
    End Class


End Class
End Namespace
