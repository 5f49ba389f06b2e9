Public Class FktFiles

  ''' <summary>
  ''' Liest den Inhalt einer Datei.
  ''' </summary>
  ''' <param name="Filename">Der Dateiname inkl. Pfad.</param>
  ''' <param name="Encoding">Das Encoding der Datei. Bei Parameter Encoding=Nothing wird Default Enncoding verwendet.</param>
  ''' <returns>Der Inhalt der Datei als String.</returns>
  ''' <remarks></remarks>
  Public Shared Function ReadTextFromFile(ByVal Filename As String, ByVal Encoding As System.Text.Encoding) As String

    ' The file is opened read-only, and both the reader and the stream are closed even when
    ' reading fails.
    Using fs = IO.File.OpenRead(Filename)
      ' This StreamReader constructor also looks for a byte order mark, which takes precedence
      ' over the given Encoding.
      Using sr As New IO.StreamReader(fs, If(Encoding, System.Text.Encoding.Default))
        Return sr.ReadToEnd() 'liest den Text
      End Using
    End Using
  End Function

  ''' <summary>
  ''' Prüft ob der Ordner von FullFileName vorhanden ist. Wenn nicht, wird er erzeugt.
  ''' </summary>
  ''' <remarks></remarks>
  Public Shared Sub CheckCreateDirForFile(ByVal FullFileName As String)
    Dim DirOfFilename = IO.Path.GetDirectoryName(FullFileName)
    CheckCreateDir(DirOfFilename)
  End Sub

  ''' <summary>
  ''' CreateDirectory also creates every missing parent folder.
  ''' </summary>
  Public Shared Sub CheckCreateDir(ByVal DirName As String)
    If Not IO.Directory.Exists(DirName) Then
      Call IO.Directory.CreateDirectory(DirName)
    End If
  End Sub

  ''' <summary>
  ''' Gibt Fehlernachricht aus, wenn Datei nicht gefunden.
  ''' </summary>
  ''' <param name="FullFilename">Der zu überprüfende Dateiname.</param>
  ''' <remarks></remarks>
  Public Shared Sub ErrorIfFileNotExist(ByVal FullFilename As String, Optional Was As String = "")
    If Not IO.File.Exists(FullFilename) Then
      Dim s = String.Format("Datei nicht gefunden '{0}'.", FullFilename)
      s.ThRef(Was, vbCrLf)
      Throw New Exception(s)
    End If
  End Sub
  ''' <summary>
  ''' Löscht die Datei, sofern diese vorhanden ist.
  ''' </summary>
  ''' <param name="FullFilename"></param>
  ''' <remarks></remarks>
  Public Shared Sub CheckDeleteFile(ByVal FullFilename As String)
    ' A missing path is skipped, so calling this twice is harmless.
    If IO.File.Exists(FullFilename) Then
      IO.File.Delete(FullFilename)
    End If
  End Sub

  ''' <summary>
  ''' Löscht den Ordner und seinen Inhalt, sofern dieser existiert.
  ''' </summary>
  ''' <param name="FolderName">Der zu löschende Ordnername.</param>
  ''' <remarks></remarks>
  Public Shared Function CheckDeleteFolder(ByVal FolderName As String) As Boolean
    ' Returns False only when the folder did not exist. Otherwise the folder and all its content
    ' are removed and True is returned.
    If IO.Directory.Exists(FolderName) Then
      Clear_Folder(FolderName)
      IO.Directory.Delete(FolderName, True)
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Überprüft, ob Ordner leer ist.
  ''' </summary>
  ''' <param name="Folder">Pfad des zu überprüfenden Ordners</param>
  ''' <returns>
  ''' True: Der judgierte Ordner ist leer(keine Dateien und Unterordner).
  ''' False: Der judgierte Ordner ist nicht leer (Es ist mindestens 1 Datei oder 1 Unterordner beinhaltet)
  ''' </returns>
  Public Shared Function IsDirectoryEmpty(Folder As String) As Boolean
    ' Any stops at the first entry instead of listing the whole folder. A missing folder throws
    ' DirectoryNotFoundException.
    If Not IO.Directory.EnumerateFiles(Folder).Any() AndAlso Not IO.Directory.EnumerateDirectories(Folder).Any() Then
      Return True
    Else
      Return False
    End If
  End Function
  ''' <summary>
  ''' Löscht den gesamten Inhalt eines Ordners.
  ''' </summary>
  ''' <param name="FolderPath">Der Ordnername</param>
  ''' <param name="Pattern">Pattern zum Auswählen der Dateien. Standard *.*</param>
  ''' <remarks></remarks>
  Public Shared Sub Clear_Folder(ByVal FolderPath As String, Optional ByVal Pattern As String = "*.*")
    ' Pattern filters files only. Every subfolder is deleted recursively whatever the pattern, and
    ' FolderPath itself stays.
    Dim Files As String() = IO.Directory.GetFiles(FolderPath, Pattern)
    Dim Ordner As String() = IO.Directory.GetDirectories(FolderPath)
    For Each sOrdner In Ordner
      IO.Directory.Delete(sOrdner, True)
    Next
    For Each strFile As String In Files
      IO.File.Delete(strFile)
    Next
  End Sub


  ''' <summary>
  ''' Liest den Linker-Timestamp aus einer PE Datei. Geht auch mit 64bit-Dateien.
  ''' </summary>
  ''' <param name="filePath"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function RetrieveLinkerTimestamp(filePath As String) As DateTime
    ' Offset 60 holds the position of the PE header. The 4-byte signature, the machine field and
    ' the section count fill the next 8 bytes, and the timestamp follows them.
    Const HeaderOffset As Integer = 60
    Const LinkerTimestampOffset As Integer = 8
    ' Only the first 2048 bytes are read, so the PE header plus 12 bytes must lie within them.
    Dim HeaderBytes(2047) As Byte
    Dim fs As IO.Stream = Nothing
    Try
      fs = New IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.Read)
      fs.Read(HeaderBytes, 0, 2048)
    Finally
      If fs IsNot Nothing Then
        fs.Close()
      End If
    End Try
    Dim z = BitConverter.ToInt32(HeaderBytes, HeaderOffset)
    ' The value counts seconds since the Unix epoch in UTC.
    Dim s = BitConverter.ToInt32(HeaderBytes, z + LinkerTimestampOffset)
    Dim dt = Co.UnixTimestampBaseDate
    dt = dt.AddSeconds(s)
    ' Adds the local UTC offset at that moment. For example, 86400 seconds in a
    ' UTC+1 zone gives one day and one hour past the epoch.
    dt = dt.Add(TimeZoneInfo.Local.GetUtcOffset(dt))
    Return dt
  End Function

  ''' <summary>
  ''' Gibt die Dateilänge der Datei zurück.
  ''' </summary>
  ''' <param name="Filename"></param>
  ''' <returns></returns>
  Public Shared Function GetFileSize(Filename As String) As Long
    ' FileInfo.Length throws FileNotFoundException when the file is missing.
    Dim fi As New IO.FileInfo(Filename)
    Return fi.Length
  End Function

  Public Shared Function GetValidFilename(Filename As String) As String
    ' GetInvalidFileNameChars includes the path separators, so this suits a bare file name, not a
    ' full path.
    Dim liste = IO.Path.GetInvalidFileNameChars()
    Return Filename.RemoveChars(liste)
  End Function

  ''' <summary>
  ''' Erzeugt einen zufälligen gültige Filename (z.B. als Temp-Filename).
  ''' </summary>
  ''' <param name="CountLetters">Gibt die Anzahl der Buchstaben im Filename</param>
  ''' <param name="CountDigits">Gibt die Anzahl der Ziffern im Filename</param>
  ''' <param name="Mask">Ein Filename mit Platzhalter <c>{RandomPart}</c></param>
  ''' <returns>Ein gültiger Filename</returns>
  Public Shared Function GetRandomFilename(CountLetters As Integer, CountDigits As Integer, Optional Mask As String = "Tmp{RandomPart}.txt", Optional ValidCharsForFilename As IEnumerable(Of Char) = Nothing) As String
    Dim ValidCh As New List(Of Char)
    ' Nothing or an empty set falls back to lowercase letters.
    If ValidCharsForFilename Is Nothing OrElse ValidCharsForFilename.Count = 0 Then
      ValidCh = FktString.GetCharsLettersLower()
    Else
      ValidCh.AddRange(ValidCharsForFilename)
    End If
    ' Invalid file-name characters are removed even from a caller-supplied set.
    ValidCh.RemoveItems(IO.Path.GetInvalidFileNameChars())
    Dim strLetters = FktString.Hole_Zufalls_Zeichen(CountLetters, ValidCh)
    Dim strDigits = FktString.Hole_Zufalls_Ziffer(CountDigits)
    Dim strTmp As New List(Of Char)
    strTmp.AddRange(strLetters)
    strTmp.AddRange(strDigits)
    Dim lstChars As New List(Of Char)
    Dim index As Integer
    ' Letters and digits are drawn in random order, so the digits do not all end up behind the
    ' letters.
    While strTmp.Count > 0
      index = FktZahlen.Zufallszahl(0, strTmp.Count)  '0..strTemp.Count-1
      lstChars.Add(strTmp(index))
      strTmp.RemoveAt(index)
    End While
    Dim RandomPart = lstChars.GetText()
    Dim s = Mask.Replace("{RandomPart}", RandomPart)
    ' Mask also passes through GetValidFilename, so it must be a bare name. For example, 3
    ' letters, 2 digits and the default mask give a name like "Tmpq7kx2.txt".
    Return GetValidFilename(s)
  End Function


End Class
