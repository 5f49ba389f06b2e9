' Wraps the WinForms color, open, save and folder dialogs and the Windows API Code Pack
' file/folder picker, and builds filter strings for file dialogs. Each dialog is created,
' configured and disposed within a single call. Cancelling yields an empty string, an empty list,
' or a result flagged Canceled, never an exception. Hole_Filter produces the name|pattern pairs
' that the other filter helpers join into longer filters.
Imports System.Drawing
Imports System.Environment
Imports System.Windows.Forms
Imports Microsoft.WindowsAPICodePack.Dialogs

Namespace WinForms

Public Class FktDialogs

  ''' <summary>
  ''' Carries the dialog's color together with whether the user confirmed; Color is filled even on
  ''' cancel, so callers check Canceled first.
  ''' </summary>
  Public Class GetColorResult
    Public ReadOnly Property Color As Color = Color.Empty
    Public ReadOnly Property Canceled As Boolean = False

    Friend Sub New(Color As Color, Canceled As Boolean)
      Me.Color = Color
      Me.Canceled = Canceled
    End Sub

  End Class

  ''' <summary>
  ''' resColor only preselects the dialog's color and is not written back. The choice returns in
  ''' GetColorResult, where Canceled is True for any result other than OK.
  ''' </summary>
  Public Shared Function Hole_Farbe_vom_Dialog(ByRef resColor As System.Drawing.Color) As GetColorResult
    Using fd1 As New ColorDialog
    With fd1
      .AllowFullOpen = True
      .AnyColor = True
      .FullOpen = True
      .Color = resColor
      Dim dr As DialogResult = .ShowDialog()
      Return New GetColorResult(Color:=.Color, Canceled:=(dr <> System.Windows.Forms.DialogResult.OK))
    End With
    End Using
  End Function

  ''' <summary>
  ''' Behaves like Hole_Dateiname_Open but takes Owner first and as a required argument. A Filename
  ''' with a directory part overrides InitialDirectory: "C:\data\a.txt" starts in "C:\data" with
  ''' "a.txt" preselected. Returns "" on cancel.
  ''' </summary>
  Public Shared Function Hole_Dateiname_Open1(Owner As IWin32Window, Optional Filter As String = "Textfiles|*.txt", Optional FilterIndex As Integer = 0, Optional StandardErweiterung As String = "txt", Optional InitialDirectory As String = "", Optional CheckFileExists As Boolean = True, Optional Filename As String = "", Optional Titel As String = "") As String
    Using ofd1 As New OpenFileDialog
    With ofd1
      If Not Titel = "" Then .Title = Titel
      .CheckFileExists = CheckFileExists
      .Filter = Filter
      .FilterIndex = FilterIndex
      .DefaultExt = StandardErweiterung
      .InitialDirectory = InitialDirectory
      .RestoreDirectory = False
      .FileName = Filename
      If Not Filename = "" Then
        Dim path As String = System.IO.Path.GetDirectoryName(Filename)
        ' GetDirectoryName gives "" for a bare file name, so InitialDirectory then stays as
        ' passed.
        If Not path = "" Then .InitialDirectory = path
        .FileName = System.IO.Path.GetFileName(Filename)
      End If
      If .ShowDialog(Owner) = DialogResult.OK Then
        Return .FileName
      Else
        Return ""
      End If
    End With
    End Using
  End Function

  Public Shared Function Hole_Dateiname_Open(Optional Filter As String = "Textfiles|*.txt", Optional FilterIndex As Integer = 0, Optional StandardErweiterung As String = "txt", Optional InitialDirectory As String = "", Optional CheckFileExists As Boolean = True, Optional ByRef Owner As System.Windows.Forms.IWin32Window = Nothing, Optional Filename As String = "", Optional Titel As String = "") As String
    Using ofd1 As New OpenFileDialog
    With ofd1
      If Not Titel = "" Then .Title = Titel
      .CheckFileExists = CheckFileExists
      .Filter = Filter
      .FilterIndex = FilterIndex
      .DefaultExt = StandardErweiterung
      .InitialDirectory = InitialDirectory
      .RestoreDirectory = False
      If Not Filename = "" Then
        Dim path As String = System.IO.Path.GetDirectoryName(Filename)
        If Not path = "" Then .InitialDirectory = path
        .FileName = System.IO.Path.GetFileName(Filename)
      End If
      If .ShowDialog(Owner) = DialogResult.OK Then
        Return .FileName
      Else
        Return ""
      End If
    End With
    End Using
  End Function

  ''' <summary>
  ''' Multiselect variant; returns every selected path, or an empty list when cancelled.
  ''' </summary>
  Public Shared Function Hole_Dateinamen_Open(Optional Filter As String = "Textfiles|*.txt", Optional FilterIndex As Integer = 0, Optional StandardErweiterung As String = "txt", Optional InitialDirectory As String = "", Optional CheckFileExists As Boolean = True, Optional ByRef Owner As System.Windows.Forms.IWin32Window = Nothing) As List(Of String)
    Dim Ergebnis As New List(Of String)
    Using ofd1 As New OpenFileDialog
    With ofd1
      .CheckFileExists = CheckFileExists
      .Filter = Filter
      .FilterIndex = FilterIndex
      .DefaultExt = StandardErweiterung
      .InitialDirectory = InitialDirectory
      .RestoreDirectory = False
      .Multiselect = True
      If .ShowDialog(Owner) = DialogResult.OK Then
        Ergebnis.AddRange(.FileNames)
      End If
    End With
    End Using
    Return Ergebnis
  End Function

  ''' <summary>
  ''' FnStandard preselects the file name. With OverwritePrompt True, the dialog asks before
  ''' accepting an existing file. Returns "" on cancel.
  ''' </summary>
  Public Shared Function Hole_Dateiname_Save(FnStandard As String, Filter As String, FilterIndex As Integer, StandardErweiterung As String, InitialDirectory As String, Optional Owner As System.Windows.Forms.IWin32Window = Nothing, Optional Title As String = "", Optional DateinameVorschlag As String = "", Optional OverwritePrompt As Boolean = True) As String
    Using sfd1 As New SaveFileDialog
      With sfd1
        .Filter = Filter
        .FilterIndex = FilterIndex
        .DefaultExt = StandardErweiterung
        .InitialDirectory = InitialDirectory
        .RestoreDirectory = False
        .FileName = FnStandard
        .OverwritePrompt = OverwritePrompt
        If Title <> "" Then
          .Title = Title
        End If
        If .ShowDialog(Owner) = DialogResult.OK Then
          Return .FileName
        End If
      End With
      Return ""
    End Using
  End Function

  ''' <summary>
  ''' RootFolder is applied only when given, otherwise the dialog keeps its default root;
  ''' InitialDirectory preselects a folder.
  ''' </summary>
  Public Shared Function Hole_Directory(Owner As System.Windows.Forms.IWin32Window, Optional RootFolder As Nullable(Of SpecialFolder) = Nothing, Optional InitialDirectory As String = "", Optional Description As String = "Wählen Sie ein Verzeichnis:") As String
    Using fb1 As New FolderBrowserDialog
    With fb1
      If RootFolder IsNot Nothing Then .RootFolder = RootFolder.Value
      .SelectedPath = InitialDirectory
      .Description = Description
      .ShowNewFolderButton = True
      If .ShowDialog(Owner) = DialogResult.OK Then
        Return .SelectedPath
      Else
        Return ""
      End If
    End With
    End Using
  End Function

  ''' <summary>
  ''' Reads its arguments as name/extension pairs and joins them as dialog filter entries. Example:
  ''' ("Text", "txt", "CSV", "csv") gives "Text (*.txt)|*.txt|CSV (*.csv)|*.csv". An odd final
  ''' argument has no partner and is skipped, and no arguments give "".
  ''' </summary>
  Public Shared Function Hole_Filter(ParamArray Name_Endung() As String) As String
    Dim Filter As String = ""
    Dim EndungInput As String
    Dim NameInput As String
    For i = 0 To Name_Endung.Length - 2 Step 2
      EndungInput = Name_Endung(i + 1)
      NameInput = Name_Endung(i)
      If i > 0 Then Filter &= "|"
      Filter &= NameInput & " (*." & EndungInput & ")|*." & EndungInput
    Next
    Return Filter
  End Function

  Public Shared Function Hole_Filter_Textdatei(Optional Alle As Boolean = True, Optional CSV As Boolean = False) As String
    Dim sFilter As String = Hole_Filter("Textdateien", "txt")
    If CSV Then DorraLor.Extensions.ExtensionsString.ThRef(sFilter, Hole_Filter("Comma-separated values", "csv"), "|")
    If Alle Then Hole_Filter_Anhaengen_AlleDateien(sFilter)
    Return sFilter
  End Function

  ''' <summary>
  ''' Appends the catch-all entry "alle (*.*)|*.*" to sFilter in place through the ByRef parameter.
  ''' </summary>
  Public Shared Sub Hole_Filter_Anhaengen_AlleDateien(ByRef sFilter As String)
    sFilter &= "|" & Hole_Filter("alle", "*")
  End Sub

  ''' <summary>
  ''' With Alle set, a combined entry covering all five patterns comes first in the string; each
  ''' flag then adds its own entry.
  ''' </summary>
  Public Shared Function Hole_Filter_Bilder(Optional Alle As Boolean = True, Optional ico As Boolean = True, Optional bmp As Boolean = True, Optional gif As Boolean = True, Optional jpg As Boolean = True, Optional png As Boolean = True) As String
    Dim sFilter As String = ""
    If Alle Then sFilter = "alle Bilddateien|*.ico;*.bmp;*.gif;*.jp*;*.png"

    If ico Then DorraLor.Extensions.ExtensionsString.ThRef(sFilter, Hole_Filter("Windows 3.x/NT Symbol Ressource", "ico"), "|")
    If bmp Then DorraLor.Extensions.ExtensionsString.ThRef(sFilter, Hole_Filter("Windows Bitmap", "bmp"), "|")
    If gif Then DorraLor.Extensions.ExtensionsString.ThRef(sFilter, Hole_Filter("CompuServe Bitmap", "gif"), "|")
    If jpg Then DorraLor.Extensions.ExtensionsString.ThRef(sFilter, Hole_Filter("JPEG Bitmaps", "jp*"), "|")
    If png Then DorraLor.Extensions.ExtensionsString.ThRef(sFilter, Hole_Filter("Portierbare Netzwerk Grafik", "PNG"), "|")

    Return sFilter
  End Function

  ''' <summary>
  ''' Shows the Code Pack common dialog owned by the window handle OwnerPtr, as a folder picker or a
  ''' single-file picker depending on IsFolderPicker. Returns the chosen path, or "" for any result
  ''' other than Ok.
  ''' </summary>
  Public Shared Function GetFileOrFolder(OwnerPtr As IntPtr, Title As String, IsFolderPicker As Boolean, InitialDirectory As String) As String
    Using dlg As New CommonOpenFileDialog()
    dlg.InitialDirectory = InitialDirectory
    dlg.IsFolderPicker = IsFolderPicker
    dlg.Multiselect = False
    dlg.Title = Title
    If dlg.ShowDialog(OwnerPtr) = CommonFileDialogResult.Ok Then
      Return dlg.FileName
    End If
    Return ""
    End Using
  End Function

  ''' <summary>
  ''' Unpacks FileDialogInfo into the overload above.
  ''' </summary>
  Public Shared Function GetFileOrFolder(OwnerPtr As IntPtr, Info As FileDialogInfo) As String
    Return GetFileOrFolder(OwnerPtr, Info.Title, Info.IsFolderPicker, Info.InitialDirectory)
  End Function

  Public Class FileDialogInfo
    Public Property InitialDirectory As String
    Public Property Title As String
    Public Property IsFolderPicker As Boolean
  End Class

End Class

End Namespace
