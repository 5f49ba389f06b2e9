Imports System.Windows.Forms

Namespace WinForms.Components
''' <summary>
''' Folder picker (also for network paths): the Code Pack folder picker behind
''' FktDialogs.GetFileOrFolder. ShowDialog returns True when a folder was chosen; FileName holds it.
''' </summary>
Public Class cFolderSelectDialog
  Public Property InitialDirectory As String = ""
  Public Property Title As String = ""
  Public Property FileName As String = ""

  Public Function ShowDialog(Owner As IWin32Window) As Boolean
    FileName = FktDialogs.GetFileOrFolder(If(Owner Is Nothing, IntPtr.Zero, Owner.Handle), Title, True, InitialDirectory)
    Return FileName <> ""
  End Function
End Class
End Namespace
