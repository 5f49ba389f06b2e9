' Builds a log file path under the base folder and the app's subfolder, creating that directory
' first.
Imports System.IO
Public Class FktLogger
	Public Shared Function GetLogFilename(AppName As String, Optional FilenameStart As String = "AppName", Optional DataFormatString As String = "yyyyMMdd", Optional LogFolderBase As String = "c:\DorraLor\Log", Optional Extension As String = "log") As String
		Dim LogDir As String = Path.Combine(LogFolderBase, AppName)
		' With the default prefix, the file name starts with the app name.
		If FilenameStart = "AppName" Then FilenameStart = AppName
		FktFiles.CheckCreateDir(LogDir)
		' A yyyyMMdd UTC stamp gives one log file per UTC day.
		Dim datumstring = System.DateTime.UtcNow.ToString(DataFormatString)
		Dim LogFilename = $"{FilenameStart}_{datumstring}.{Extension}"
		Return Path.Combine(LogDir, LogFilename)
	End Function
End Class
