' Wraps Win32 and shell calls for a WinForms app: system error text, the cursor position, free
' temporary file names, the program associated with an extension, and starting Explorer, files,
' executables or a text editor. Several helpers chain together. FindAssociatedProgram takes a free
' name from GetTempFile and creates that file so the shell lookup has a real file to inspect. The
' editor helpers either pass a temp file on the command line or push text straight into the
' editor's edit window with FindWindowEx and SendMessage.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Text

Namespace WinForms

Public Class FktApi

  Private Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (
    ByVal dwFlags As Format_Message_Flags, ByVal lpSource As Int32,
    ByVal dwMessageId As Int32, ByVal dwLanguageId As Int32,
    ByVal lpBuffer As System.Text.StringBuilder, ByVal nSize As Int32,
    ByVal Arguments As Int32) As Int32

  ' FormatMessage Constants. Imported from winbase.h
  Public Enum Format_Message_Flags As Integer
    FORMAT_MESSAGE_FROM_SYSTEM = &H1000
    FORMAT_MESSAGE_IGNORE_INSERTS = &H200
    FORMAT_MESSAGE_MAX_WIDTH_MASK = &HFF
    FORMAT_MESSAGE_ARGUMENT_ARRAY = &H2000
  End Enum

  ''' <summary>
  ''' Asks the system for the text of a Win32 error code, using language id 0 so the system picks
  ''' the language. When FormatMessage writes nothing and returns 0, the method returns an empty
  ''' string rather than throwing.
  ''' </summary>
  Public Shared Function GetAPIErrorMessageDescription(ApiErrNumber As Integer) As String
    Dim chrSysMsg As New StringBuilder(260)
    Dim intSysMsgLength As Int32
    intSysMsgLength = FormatMessage(Format_Message_Flags.FORMAT_MESSAGE_FROM_SYSTEM, 0, ApiErrNumber, 0, chrSysMsg, chrSysMsg.Capacity, 0)
    If intSysMsgLength > 0 Then
      Return chrSysMsg.ToString()
    Else
      Return ""
    End If
  End Function

  ''' <summary>
  ''' Returns the cursor position in screen coordinates by calling the private ByRef overload below.
  ''' The Win32 result is discarded, so a failed call leaves the default Point (0,0).
  ''' </summary>
  Public Shared Function GetCursorPos() As Point
    Dim r As Point
    Call GetCursorPos(r)
    Return r
  End Function

  <DllImport("user32.dll", EntryPoint:="GetCursorPos")>
  Private Shared Function GetCursorPos(ByRef P As Point) As Integer
  End Function

  ''' <summary>
  ''' Builds, but does not create, a path that does not exist yet. temp_path and temp_title are
  ''' ByRef and come back holding the folder (with a trailing backslash) and the chosen name.
  ''' Example: with an empty temp_path and the defaults, the folder is the TEMP variable plus "\"
  ''' and tmp0.tmp, tmp1.tmp, ... are tried until Dir finds no match. An empty temp_title falls back
  ''' to "TEMP", giving TEMP0.tmp and so on.
  ''' </summary>
  Public Shared Function GetTempFile(Optional extension As String = "tmp", Optional ByRef temp_path As String = "", Optional ByRef temp_title As String = "tmp") As String
    If temp_path = "" Then temp_path = Environ("TEMP")
    If temp_title = "" Then temp_title = "TEMP"
    If Left(extension, 1) <> "." Then extension = "." & extension
    If Right(temp_path, 1) <> "\" Then temp_path = temp_path & "\"
    Dim file_prefix As String = temp_title
    Dim i As Integer = 0
    Do
      temp_title = file_prefix & i & extension
      If Len(Dir(temp_path & temp_title)) = 0 Then Exit Do
      i = i + 1
    Loop
    Return temp_path & temp_title
  End Function

  ''' <summary>
  ''' FindExecutable is given a real file with the extension: a temp file created here. That file is
  ''' deleted before the result is examined, so it is gone on success and on error alike. Results of
  ''' 32 or less become ApplicationException. Larger values mean success, and lpResult then holds
  ''' the executable path.
  ''' </summary>
  Public Shared Function FindAssociatedProgram(extension As String) As String
    Dim temp_title As String = ""
    Dim temp_path As String = ""
    FktApi.GetTempFile(extension, temp_path, temp_title)
    Dim temp_file = temp_path & temp_title
    System.IO.File.WriteAllText(temp_file, "tmp")

    Const MAX_PATH As Integer = 260
    Dim lpResult As New StringBuilder(MAX_PATH)
    Dim ret As IntPtr = FindExecutable(temp_title, temp_path, lpResult)
    Dim retval As Integer = ret.ToInt32()
    System.IO.File.Delete(temp_file)
    ' Case 32 comes before Case Is < 32, so 32 gives "DLL not found". Unlisted codes such as 31
    ' fall to the generic "Unknown error #31".
    Select Case retval
      Case 2 : Throw New System.ApplicationException("File not found")
      Case 3 : Throw New System.ApplicationException("Path not found")
      Case 5 : Throw New System.ApplicationException("Access denied")
      Case 8 : Throw New System.ApplicationException("Out of memory")
      Case 32 : Throw New System.ApplicationException("DLL not found")
      Case Is < 32 : Throw New System.ApplicationException(String.Format("Unknown error #{0}", retval))
      Case Else
        Return lpResult.ToString
    End Select
  End Function

  Public Shared Function Get_Standard_App_fuer_EXT(Erweiterung As String) As String
    Return FindAssociatedProgram(Erweiterung)
  End Function

  ''' <summary>
  ''' Opens Explorer with the given item selected; a Nothing path becomes an empty quoted argument.
  ''' </summary>
  Public Shared Sub OpenExplorerWithFile(path As String)
    Dim startInfo As New ProcessStartInfo()
    startInfo.Arguments = "/e,/select,""" & If(path, "") & """"
    startInfo.FileName = "explorer.exe"
    Process.Start(startInfo)
  End Sub

  Public Shared Sub OpenFolder(Folder As String)
    Dim sName As String = "explorer /e,""" & Folder & """"
    Shell(sName, AppWinStyle.NormalFocus)
  End Sub

  Public Shared Sub Open_Datei(Filename As String)
    Dim a As New ProcessStartInfo(Filename)
    Process.Start(a)
  End Sub

  Public Shared Sub Open_Exe(Filename As String, Arguments As String)
    Dim a As New ProcessStartInfo(Filename)
    a.Arguments = Arguments
    Process.Start(a)
  End Sub

  Public Shared Sub Open_Datei_Mit_StandardprogrammFuerExt(Extension As String, Filename As String)
    Dim appPath As String = FindAssociatedProgram(Extension)
    Dim a As New ProcessStartInfo(appPath)
    a.Arguments = """" & Filename & """"
    Process.Start(a)
  End Sub

  ''' <summary>
  ''' Writes Text to a new .txt file in a "DorraLor" subfolder of the temp directory and opens that
  ''' file in the editor. The millisecond timestamp in the name keeps files from repeated calls
  ''' apart.
  ''' </summary>
  Public Shared Sub NotePad_Open_mit_TextinTmpFile(Text As String, Optional FileName_Editor As String = "notepad.exe")
    Dim Verzeichnis_Code = IO.Path.Combine(IO.Path.GetTempPath, "DorraLor")
    FktFiles.CheckCreateDir(Verzeichnis_Code)
    Dim sTempFile As String = IO.Path.Combine(Verzeichnis_Code, "tmp " & Now.ToString("yyyyy_MM-dd HHmmss.fff") & ".txt")
    FktFiles.CheckDeleteFile(sTempFile)
    System.IO.File.WriteAllText(sTempFile, Text)
    NotePad_Open_mit_Datei(sTempFile, FileName_Editor)
  End Sub

  ''' <summary>
  ''' Starts the editor and polls every 100 ms for its child window of class "Edit".
  ''' MainWindowHandle is re-read after each Refresh, since the main window may not exist yet.
  ''' Polling ends when the control is found or after MaxSekunden_Warten seconds; it returns False
  ''' if the process exits. WM_SETTEXT (12) then sets the title if Titel is non-empty and fills the
  ''' edit control. The result is True only when that last SendMessage returns 1.
  ''' </summary>
  Public Shared Function NotePad_Open_mit_Text(Titel As String, Text As String, Optional MaxSekunden_Warten As Int16 = 5, Optional FileName_Editor As String = "notepad.exe") As Boolean
    Const WM_SETTEXT As UInteger = 12
    Dim p = New Process()
    Dim bRet As Boolean = False
    p.StartInfo.FileName = FileName_Editor
    p.Start()
    p.WaitForInputIdle()
    Dim start As Date = Now
    Dim hEdit As IntPtr
    Dim MainHwd As IntPtr = p.MainWindowHandle
    Dim SleepZeit_ms As Integer = 100
    Dim hCh As IntPtr
    Do

      'Gefunden??
      hEdit = FindWindowEx(MainHwd, IntPtr.Zero, "Edit", Nothing)
      If hEdit <> IntPtr.Zero Then
        bRet = True
        Exit Do
      End If

      Threading.Thread.Sleep(SleepZeit_ms)
      If p.HasExited Then Return False

      Dim ts As TimeSpan = Now.Subtract(start)
      If ts.TotalSeconds > MaxSekunden_Warten Then
        Exit Do
      End If
      p.Refresh()
      MainHwd = p.MainWindowHandle
    Loop
    hCh = IntPtr.Zero

    'TITEL
    If Titel <> "" Then
      SendMessage(p.MainWindowHandle, WM_SETTEXT, hCh, Titel)
    End If

    'Text reinpacken Spezial-EDIT
    Dim i As IntPtr = SendMessage(hEdit, WM_SETTEXT, hCh, Text)
    Return (i = New IntPtr(1))
  End Function

  Public Shared Function NotePad_Open_mit_Text(Text As String, Optional MaxSekunden_Warten As Int16 = 5, Optional FileName_Editor As String = "notepad.exe") As Boolean
    Return NotePad_Open_mit_Text("", Text, MaxSekunden_Warten, FileName_Editor)
  End Function

  Public Shared Sub NotePad_Open_mit_Datei(Filename As String, Optional FileName_Editor As String = "notepad.exe")
    Dim p As New Process()
    p.StartInfo.FileName = FileName_Editor
    p.StartInfo.Arguments = """" & Filename & """"
    p.Start()
  End Sub

  ''' <summary>
  ''' Maps the active window of the calling thread to its WinForms control. Control.FromHandle gives
  ''' Nothing for a handle that is no control of this process, and any exception also yields
  ''' Nothing.
  ''' </summary>
  Public Shared Function GetActiveControl() As Control
    Try
      Dim hWnd As IntPtr = GetActiveWindowHandle()
      Return Control.FromHandle(hWnd)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  Private Declare Function GetActiveWindow Lib "user32.dll" () As IntPtr
  Public Shared Function GetActiveWindowHandle() As IntPtr
    Return GetActiveWindow()
  End Function

  <DllImport("user32.dll", EntryPoint:="DestroyIcon")>
  Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Int32
  End Function

  Public Shared Sub OpenFilename(Filename As String)
    Dim a As New ProcessStartInfo(Filename)
    Process.Start(a)
  End Sub

  <DllImport("shell32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
  Private Shared Function FindExecutable(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFile As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpDirectory As String, sResult As StringBuilder) As IntPtr
  End Function

  Friend Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (hWnd As IntPtr, Msg As UInteger, wParam As IntPtr, lParam As String) As IntPtr

  Friend Declare Auto Function FindWindowEx Lib "user32.dll" Alias "FindWindowEx" (parentHandle As IntPtr, childAfter As IntPtr, lclassName As String, windowTitle As String) As IntPtr

End Class

End Namespace
