' Collects shared constants for the library: the mCo module, whose members are read as Co.Name,
' and small classes that hold only Const or shared read-only values. These cover field names,
' German display texts, character sets, provider type names, column widths and SQL Server date
' limits. Std_SeparatorCsv holds the placeholder Tabulator rather than a real tab, and
' ReplaceTabulator turns that placeholder into a tab character. The read-only properties build
' their value anew on each access. StandardMinDate and StandardMaxDate set the range that
' WebLicenseInfo.GetTextUserValue checks dates against.
Imports System.Collections.Generic
Imports DorraLor.Extensions

Namespace Co
  ''' <summary>
  ''' Module members are reachable as DorraLor.Co.Name without the module name.
  ''' </summary>
  Public Module mCo

#Region "Z Chars"
    ''' <summary>
    ''' Passwod-Char
    ''' </summary>
    Public Const PasswordChar As Char = "•"c
    ''' <summary>
    ''' ChrW(0) is the null character, so this value can never equal the bullet in PasswordChar or
    ''' any printable character.
    ''' </summary>
    Public Const NotPasswordChar As Char = ChrW(0)
    ''' <summary>
    ''' The third entry is the text "{Tab}", not a tab character, so a chosen separator must pass
    ''' through ReplaceTabulator before it is used for splitting. ReadOnly fixes only the array
    ''' reference; its elements can still be assigned, and that would change the value for every
    ''' user.
    ''' </summary>
    Public ReadOnly Std_SeparatorCsv() As String = {",", ";", Tabulator, Pipe}
    ''' <summary>
    ''' The comma is both a decimal point here and a CSV separator above, so a caller that picks
    ''' both must keep them different.
    ''' </summary>
    Public ReadOnly Std_SeparatorDecimalPoint() As String = {".", ","}
#End Region
#Region "Colors"
    ''' <summary>
    ''' Colours of read-only grid cells.
    ''' </summary>
    Public ReadOnly BackColor_Readonly As System.Drawing.Color = System.Drawing.SystemColors.Control
    ''' <summary>
    ''' Together with BackColor_Readonly, this gives the control-face background and the grey-text
    ''' foreground from the system palette.
    ''' </summary>
    Public ReadOnly ForeColor_Readonly As System.Drawing.Color = System.Drawing.SystemColors.GrayText
#End Region
#Region "Relations"
    ''' <summary>
    ''' The trailing $ is VB's type character for String; many constants below use it in place of As
    ''' String.
    ''' </summary>
    Public Const RsProvider$ = "RsProvider"
    Public ReadOnly Property RelationsTexte() As List(Of String)
      Get
        ' Each access splits the comma-separated literal again through SplitToArray, passing both
        ' True flags on to it. The caller gets the operators =, <>, <, > and like.
        Return "=,<>,<,>,like".SplitToArray(","c, True, True)
      End Get
    End Property
#End Region
#Region "Z DevPath"
    ''' <summary>
    ''' Path für die Datenbank u.ä.
    ''' </summary>
    Public Const DevPcDirBin = "_DirBin"
    Public Const DevPcDirBinReal = "_DirBinReal"
    Public Const DevPcDirApp = "_DirApp"
    Public Const DevPcDirAppData = "_DirAppData"
    Public Const DevPcDirMyDocs = "_DirMyDocs"
    Public Const DevPcDirCommonDocs = "_DirCommonDocs"

    ''' <summary>
    ''' Each braced token matches one DevPcDir key above, in the same order: bin, real bin, app, app
    ''' data, my documents, common documents.
    ''' </summary>
    Public Const BinPath$ = "{BinPath}"
    Public Const BinPathReal$ = "{BinPathReal}"
    Public Const AppPath$ = "{AppPath}"
    Public Const AppDataPath$ = "{AppDataPath}"
    Public Const MyDocsPath$ = "{MyDocsPath}"
    Public Const CommonDocsPath$ = "{CommonDocsPath}"
#End Region
#Region "FW4_2"
    Public Const FW4_2 As String = "gfpKEu"
#End Region
#Region "Replace"
    ''' <summary>
    ''' Std_SeparatorCsv uses Tabulator and Pipe before they are declared, which works because
    ''' constants are evaluated at compile time.
    ''' </summary>
    Public Const Tabulator$ = "{Tab}"
    Public Const Pipe$ = "|"

    ''' <summary>
    ''' Replace für das Tabulator-Zeichen: DorraLor.Co.Tabulator -> TAB
    ''' </summary>
    Public Function ReplaceTabulator(Text As String) As String
      ' The match ignores case, so "a{tab}b" also becomes "a", a tab and "b".
      Return Text.Ok.Rpl(Tabulator, vbTab, StringComparison.OrdinalIgnoreCase)
    End Function
#End Region
#Region "Date"
    Public ReadOnly Property UnixTimestampBaseDate() As Date
        Get
            ' A new Date with Kind Unspecified is returned each time. Date subtraction ignores
            ' Kind, so the other value must already be UTC for the difference to count Unix
            ' seconds.
            Return New Date(1970, 1, 1)
        End Get
    End Property
    ''' <summary>
    ''' WebLicenseInfo.GetTextUserValue passes this and StandardMaxDate to
    ''' FktDate.Datum_Ist_Zwischen.
    ''' </summary>
    Public ReadOnly Property StandardMinDate As Date
        Get
            Return New Date(Year:=2000, Month:=1, Day:=1)
        End Get
    End Property
    Public ReadOnly Property StandardMaxDate As Date
        Get
            Return New Date(Year:=2200, Month:=1, Day:=1)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Four quotes in the literal make one double-quote character; HK1 below holds the single
    ''' quote.
    ''' </summary>
    Public Const HK As Char = """"c
    Public Const HK1 As Char = "'"c
    ''' <summary>
    ''' MsAccessTextMaxCount matches the 255-character limit given in
    ''' Descriptions.InfoKurz_Description.
    ''' </summary>
    Public Const MsAccessMemoMaxCount As Integer = 65536
    Public Const MsAccessTextMaxCount As Integer = 255
    ''' <summary>
    ''' Custom TimeSpan formats need the colons and the dot escaped, and ff keeps two fractional
    ''' digits. For example, 1 h 2 min 3.456 s formats as 01:02:03.45.
    ''' </summary>
    Public Const FmtTimespan100$ = "hh\:mm\:ss\.ff"
    ''' <summary>
    ''' Two-digit year and 24-hour clock. The colons are replaced by the culture's time separator,
    ''' while the dots are copied as written.
    ''' </summary>
    Public Const FmtDateMits$ = "dd.MM.yy HH:mm:ss"
    ''' <summary>
    ''' Same pattern as the default WebLicenseInfo.DateFormat.
    ''' </summary>
    Public Const FmtDateStd$ = "dd.MM.yyyy"

    Public Const CompanyName$ = "DorraLor"
    Public Const ParameterMustSetFromApp$ = "MustSetFromApp"

    ''' <summary>
    ''' vbNewLine is always carriage return plus line feed, whatever the platform.
    ''' </summary>
    Public ReadOnly Property NewLine() As String
      Get
        Return vbNewLine
      End Get
    End Property

  End Module

  ''' <summary>
  ''' Each value equals its name except Texts ("Texte") and InfoGroup ("Infos").
  ''' </summary>
  Public Class LayoutGroupNames
    Public Const MainGroup$ = "MainGroup"
    Public Const Intern$ = "Intern"
    Public Const AddressName$ = "AddressName"
    Public Const AddressLocation$ = "AddressLocation"
    Public Const AddressReachability$ = "AddressReachability"
    Public Const AddressBank$ = "AddressBank"
    Public Const AddressTax$ = "AddressTax"
    Public Const SmtpInfo$ = "SmtpInfo"
    Public Const Texts$ = "Texte"
    Public Const InfoGroup$ = "Infos"
  End Class

  Public Class DatabaseProviderNames
    ''' <summary>
    ''' Full type names of the ADO.NET connection classes, for comparing with a connection object's
    ''' Type.FullName.
    ''' </summary>
    Public Const SqlConnection$ = "System.Data.SqlClient.SqlConnection"
    Public Const OleDbConnection$ = "System.Data.OleDb.OleDbConnection"
    Public Const SQLiteConnection$ = "System.Data.SQLite.SQLiteConnection"
  End Class

  Public Class FieldNames
    ''' <summary>
    ''' NameOf makes each value equal its identifier, so renaming the constant changes the stored
    ''' name. DateUpdated and UserUpdated are literals and do not follow a rename.
    ''' </summary>
    Public Const DateNew As String = NameOf(DateNew)
    Public Const DateUpdated As String = "DateUpdated"
    Public Const UserNew As String = NameOf(UserNew)
    Public Const UserUpdated As String = "UserUpdated"
    Public Const Update_Count As String = NameOf(Update_Count)

    Public Const RowKey As String = NameOf(RowKey)
    Public Const Id As String = NameOf(Id)
    ''' <summary>
    ''' NameOf([Use]) yields "Use", without the brackets.
    ''' </summary>
    Public Const [Use] As String = NameOf([Use])

    ' Feldnamen für Xpo ===================
    ''' <summary>
    ''' der Versionierungs-Update-Count (bei Xpo nur vorhanden, wenn HatVersionierung)
    ''' </summary>
    Public Const XpoOptimisticLockField As String = "OptimisticLockField"
    ''' <summary>
    ''' Markierung, die eine Löschung bei Xpo signalisiert (bei Xpo nur vorhanden, wenn HatSoftDelete)
    ''' </summary>
    Public Const XpoGCRecord As String = "GCRecord"
  End Class

  Public Class StatusFieldNames
    ''' <summary>
    ''' Every value equals its identifier through NameOf.
    ''' </summary>
    Public Const ErrorIgnore As String = NameOf(ErrorIgnore)
    Public Const ErrorApi As String = NameOf(ErrorApi)
    Public Const ErrorApiInfo As String = NameOf(ErrorApiInfo)
    Public Const ErrorTypeName As String = NameOf(ErrorTypeName)
    Public Const ErrorTypeValue As String = NameOf(ErrorTypeValue)

    Public Const StatusCode As String = NameOf(StatusCode)
    Public Const StatusCodeName As String = NameOf(StatusCodeName)

    Public Const Info As String = NameOf(Info)
  End Class

  Public Class Texts
    Public Const FieldNotwendig As String = "ist ein Pflichteingabefeld"
  End Class

  Public Class Descriptions

#Region "Primärschlüssel - Felder"
    ''' <summary>
    ''' Without an As clause, these two constants take their String type from the literal.
    ''' </summary>
    Public Const Id_Name = "Id"
    Public Const Id_ShortName = "Id"
    Public Const Id_Description As String = "die eindeutige Id des Datensatzes innerhalb der Tabelle"

    Public Const RowKey_Name As String = "Key"
    Public Const RowKey_ShortName As String = "Key"
    Public Const RowKey_Description As String = "der (global) eindeutige Key des Datensatzes"

#End Region

#Region "Datums- / Nutzerfelder"

    Public Const DateNew_Name As String = "Datum (Utc) erzeugt"
    ''' <summary>
    ''' The vbCrLf splits the short name over two lines of a column header; the other short names
    ''' below do the same.
    ''' </summary>
    Public Const DateNew_ShortName As String = "Datum(Utc)" & vbCrLf & "erzeugt"
    Public Const DateNew_Description As String = "das Datum, an dem der Datensatz erzeugt wurde"

    Public Const DateLastMod_Name As String = "Datum (Utc) geändert"
    Public Const DateLastMod_ShortName As String = "Datum(Utc)" & vbCrLf & "geändert"
    Public Const DateLastMod_Description As String = "das Datum, an dem der Datensatz das letzte Mal geändert wurde"

    Public Const UserLastMod_Name As String = "Nutzer geändert"
    Public Const UserLastMod_ShortName As String = "Nutzer" & vbCrLf & "geändert"
    Public Const UserLastMod_Description As String = "der Nutzer, der den Datensatz das letzte Mal geändert hat"

    Public Const UserNew_Name As String = "Nutzer erzeugt"
    Public Const UserNew_ShortName As String = "Nutzer" & vbCrLf & "erzeugt"
    Public Const UserNew_Description As String = "der Nutzer, der den Datensatz das erzeugt hat"

    Public Const Use_Name As String = "nutzen"
    Public Const Use_ShortName As String = "nu"
    Public Const Use_Description As String = "diesen Datensatz nutzen"

#End Region

#Region "Info - Felder"
    Public Const InfoKurz_Name As String = "Info"
    Public Const InfoKurz_ShortName As String = "Info"
    Public Const InfoKurz_Description As String = "eine kurze Info zu diesem Datensatz (max. 255 Zeichen)"

    Public Const Info_Name As String = "weitere Infos"
    Public Const Info_ShortName As String = "weitere Infos"
    Public Const Info_Description As String = "weitere Infos zu diesem Datensatz"

    Public Const Sort_Name As String = "Sortierfolge"
    Public Const Sort_ShortName As String = "Sort"
    Public Const Sort_Description As String = "die Sortiefolge (ganzzahliger Wert)"

#End Region

#Region "_Felder"
    Public Const UpdateCount_Name As String = "Anzahl gespeichert"
    Public Const UpdateCount_ShortName As String = "Saves"
    Public Const UpdateCount_Description As String = "gibt an, wi oft der Datensatz gespeichert wurde"
#End Region

  End Class

  Public Class Chars
    Public Const Digits As String = "0123456789"
    Public Const LetterUpper As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public Const LetterLower As String = "abcdefghijklmnopqrstuvwxyz"
    Public Const ValidSpecialKeyChars As String = "_"
    Public Const ValidSpecialPasswordChars As String = "_!.$%&()=+-*/"

    ''' <summary>
    ''' Only lowercase a to f are listed, so uppercase hex letters are not in this set.
    ''' </summary>
    Public Const ValidHexStringChars As String = "0123456789abcdef"

    ''' <summary>
    ''' These strings are joined at compile time: 26 upper, 26 lower, 10 digits and the underscore
    ''' give 63 key characters. The password set adds 13 special characters instead, giving 75.
    ''' </summary>
    Public Const ValidKeyChars As String = LetterUpper & LetterLower & Digits & ValidSpecialKeyChars
    Public Const ValidPasswordChars As String = LetterUpper & LetterLower & Digits & ValidSpecialPasswordChars

  End Class

  ''' <summary>
  ''' sql-spezifische Konstanten (... vom SqlServer)
  ''' </summary>
  Public Class SqlServer
    ''' <summary>
    ''' SqlDateTime converts implicitly to Date, and the value is set once when the class is first
    ''' used.
    ''' </summary>
    Public Shared ReadOnly Property DateMin As Date = Data.SqlTypes.SqlDateTime.MinValue
    ''' <summary>
    ''' One day below the SQL maximum, so adding up to a day to DateMax still fits the SqlDateTime
    ''' range.
    ''' </summary>
    Public Shared ReadOnly Property DateMax As Date = Data.SqlTypes.SqlDateTime.MaxValue.Value.AddDays(-1)
  End Class

  ''' <summary>
  ''' allgemeine Std-Breiten
  ''' </summary>
  Public Class Widths
    ''' <summary>
    ''' The width with seconds is larger to leave room for the time part.
    ''' </summary>
    Public Const DateColumWithSeconds As Integer = 115
    Public Const DateColum As Integer = 65
  End Class

  Public Class [Error]
    Public Const KeyDoNotShowDetail$ = "DoNotShowDetail"
  End Class

End Namespace
