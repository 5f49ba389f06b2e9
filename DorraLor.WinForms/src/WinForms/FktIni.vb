' Reads and writes INI-file values through the kernel32 ANSI profile-string API and lists section
' names by scanning the file's text directly. Reading needs the file to exist, or it throws.
' Writing makes sure the target folder exists first and turns a failed API call into an exception
' carrying the Win32 error text.
Imports System.IO
Namespace WinForms
Public Class FktIni
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpSchlüsselName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Function DeletePrivateProfileSection Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal Section As String, ByVal NoKey As Integer, ByVal NoSetting As Integer, ByVal FileName As String) As Integer

    ''' <summary>
    ''' liest Wert von Ini-Datei
    ''' </summary>
    ''' <param name="standardwert">bei Fehler wird dieser Wert zurückgegeben</param>
    ''' <param name="BufferSize">Größe des Buffers. wird nur benötigt, wenn der Inhalt eine gewisse Größe überschreitet. kann so also größer als 1024 angegeben werden</param>
    Public Shared Function WertLesen(ByVal Pfad_INI_Datei As String, ByVal Sektion As String, ByVal Schlüssel As String, Optional ByVal Standardwert As String = "", Optional ByVal BufferSize As Integer = 1024) As String
        Dim strTmp As String
        Dim dwCount As Integer

        ' The missing-file case throws rather than returning Standardwert, because the API would
        ' otherwise silently return the default.
        If (File.Exists(Pfad_INI_Datei) = False) Then
            Throw New FileNotFoundException("Ini-File not found", Pfad_INI_Datei)
        End If

        ' The blank-filled string serves as the output buffer; the API writes at most BufferSize -
        ' 1 characters plus a terminating null, so longer values come back cut short.
        strTmp = Space(BufferSize)
        dwCount = GetPrivateProfileString(Sektion, Schlüssel, Standardwert, strTmp, BufferSize, Pfad_INI_Datei)
        ' The API returns the count of characters copied without the null, so Left strips the
        ' unused padding; with "abc" found and 1024 blanks, dwCount is 3 and "abc" is returned.
        WertLesen = Left(strTmp, dwCount)
    End Function

    ''' <summary>
    ''' schreibt Wert in Ini-Datei
    ''' </summary>
    Public Shared Sub WertSchreiben(ByVal Pfad_INI_Datei As String, ByVal Sektion As String, ByVal Schlüssel As String, ByVal Wert As String)
        Dim retVal As Integer
        Dim errMsg As String
        Dim LastError As Integer
        Dim ErrorDescription As String

        ' Creates the INI file's folder beforehand so the API has a place to create a missing
        ' file.
        FktFiles.CheckCreateDir(Path.GetDirectoryName(Pfad_INI_Datei))
        retVal = WritePrivateProfileString(Sektion, Schlüssel, Wert, Pfad_INI_Datei)
        If retVal <> 1 Then
            LastError = System.Runtime.InteropServices.Marshal.GetLastWin32Error
            ' The API error text is appended only when a description is found.
            ErrorDescription = FktApi.GetAPIErrorMessageDescription(LastError)
            errMsg = "INI-Wert Key='" & Schlüssel & "' konnte nicht geschrieben werden"
            If ErrorDescription <> "" Then
                errMsg &= vbNewLine & ErrorDescription
            End If
            Throw New Exception(errMsg)
        End If
    End Sub

    ''' <summary>
    ''' liest alle Sections einer Ini-Datei
    ''' </summary>
    Public Shared Function Hole_Alle_Sections(ByVal Pfad_INI_Datei As String) As List(Of String)
        Hole_Alle_Sections = New List(Of String)
        Dim fs As New System.IO.FileStream(Pfad_INI_Datei, IO.FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim sr As New System.IO.StreamReader(fs)
        Do While sr.Peek() <> -1
            Dim Line As String = sr.ReadLine()
            Dim tmpSectionName As String
            Dim _SectionNameEnd As Integer

            ' Each line is trimmed, so indented headers such as "  [x]" still count.
            If Line <> "" Then
                Line = Line.Trim
            End If
            If Line.StartsWith("[") Then
                'Schauen ob es der Anfang der Section ist
                _SectionNameEnd = InStr(2, Line, "]")
                If _SectionNameEnd > 1 Then
                    ' For "[abc]" the bracket sits at 1-based position 5, so Substring(1, 3)
                    ' yields "abc"; "[]" yields an empty name.
                    tmpSectionName = Line.Substring(1, _SectionNameEnd - 2)
                    Hole_Alle_Sections.Add(tmpSectionName)
                End If
            End If
        Loop
        sr.Close()
        fs.Close()
    End Function

End Class
End Namespace
