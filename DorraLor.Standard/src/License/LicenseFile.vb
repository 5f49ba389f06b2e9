Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports DorraLor.Attributes
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Web
Imports DorraLor.Lists
Imports DorraLor.Helpers

Namespace License

  ''' <summary>
  ''' Informationen die für eine Kundeninfo-Datei zur Verfügung stehen.
  ''' </summary>
  <Serializable>
  Public Class LicenseFile
    Inherits PropertyChangedBase

#Region "Properties"

    ''' <summary>
    ''' Properties marked CheckSum enter GetCheckSum only if the attribute's RegisterTypes contain
    ''' this file's RegisterType. CheckSum itself is unmarked, so the stored sum does not depend on
    ''' itself. Setters pass the property name as a literal string.
    ''' </summary>
    Private _CustomerName As String
    Private _ComputerKey As String
    Private _UserName As String
    Private _Password As String
    Private _DateExpiration As Date
    ''' <summary>
    ''' New instances start with RegisterType Pc and LicenseType None.
    ''' </summary>
    Private _RegisterType As RegisterTypeEnum = RegisterTypeEnum.Pc
    Private _CheckSum As String
    Private _LizcenseType As LicenseTypeEnum = LicenseTypeEnum.None
    Private _ProductInfo As String
    Private _ProductNumber As Integer
    Private _TicketNumber As String

    ''' <summary>
    ''' Kundenname
    ''' </summary>
    ''' <returns></returns>
    <CheckSum>
    <FlagInt(5638)>
    Public Property CustomerName As String
      Get
        Return _CustomerName
      End Get
      Set(value As String)
        SetValue(_CustomerName, value, "CustomerName")
      End Set
    End Property

    ''' <summary>
    ''' Schlüssel zum Freischalten.
    ''' </summary>
    ''' <returns></returns>
    <CheckSum(RegisterTypeEnum.Pc,
              RegisterTypeEnum.Ticket)>
    <FlagInt(4786)>
    Public Property ComputerKey As String
      Get
        Return _ComputerKey
      End Get
      Set(value As String)
        SetValue(_ComputerKey, value, "ComputerKey")
      End Set
    End Property


    ''' <summary>
    ''' Anmeldename (wenn angegeben und geprüft (bei RegisterType 2 wenn gesetzt, dann muss das Produkt diesen Namen haben)
    ''' </summary>
    ''' <returns></returns>
    <CheckSum(RegisterTypeEnum.User)>
    <FlagInt(34211)>
    Public Property UserName As String
      Get
        Return _UserName
      End Get
      Set(value As String)
        SetValue(_UserName, value, "UserName")
      End Set
    End Property

    ''' <summary>
    ''' Anmeldekennwort (wenn angegeben und geprüft (bei RegisterType 2 wenn gesetzt, dann muss das Produkt diesen Namen haben)
    ''' </summary>
    ''' <returns></returns>
    <CheckSum(RegisterTypeEnum.User)>
    <FlagInt(34212)>
    Public Property Password As String
      Get
        Return _Password
      End Get
      Set(value As String)
        SetValue(_Password, value, "Password")
      End Set
    End Property

    ''' <summary>
    ''' Datum mit Ablaufdatum.
    ''' </summary>
    ''' <returns></returns>
    <CheckSum(RegisterTypeEnum.Date,
              RegisterTypeEnum.Ticket)>
    <FlagInt(9867)>
    Public Property DateExpiration As Date
      Get
        ' A Date never renders as "", so even the default value passes the empty check in AddPIs.
        Return _DateExpiration
      End Get
      Set(value As Date)
        SetValue(_DateExpiration, value, "DateExpiration")
      End Set
    End Property

    ''' <summary>
    ''' Die Art der Überprüfung 
    ''' </summary>
    ''' <returns></returns>
    <CheckSum>
    <FlagInt(3453)>
    Public Property RegisterType As RegisterTypeEnum
      Get
        Return _RegisterType
      End Get
      Set(value As RegisterTypeEnum)
        SetValue(_RegisterType, value, "RegisterType")
      End Set
    End Property

    ''' <summary>
    ''' Checksum.
    ''' </summary>
    ''' <returns></returns>
    <FlagInt(9834)>
    Public Property CheckSum As String
      Get
        Return _CheckSum
      End Get
      Set(value As String)
        SetValue(_CheckSum, value, "CheckSum")
      End Set
    End Property

    ''' <summary>
    ''' Art der Lizenz-Info
    ''' </summary>
    ''' <returns></returns>
    <CheckSum>
    <FlagInt(9869)>
    Public Property LicenseType As LicenseTypeEnum
      Get
        Return _LizcenseType
      End Get
      Set(value As LicenseTypeEnum)
        SetValue(_LizcenseType, value, "LicenseType")
      End Set
    End Property

    ''' <summary>
    ''' Has no CheckSum attribute, so it can change without altering the checksum.
    ''' </summary>
    Public Property ProductInfo As String
      Get
        Return _ProductInfo
      End Get
      Set(value As String)
        SetValue(_ProductInfo, value, "ProductInfo")
      End Set
    End Property

    ''' <summary>
    ''' Produkt-Nummer
    ''' </summary>
    ''' <returns></returns>
    <CheckSum>
    Public Property ProductNumber As Integer
      Get
        Return _ProductNumber
      End Get
      Set(value As Integer)
        SetValue(_ProductNumber, value, "ProductNumber")
      End Set
    End Property


    ''' <summary>
    ''' Ticket-Nummer
    ''' </summary>
    ''' <returns></returns>
    <CheckSum(RegisterTypeEnum.Ticket)>
    <FlagInt(34215)>
    Public Property TicketNumber As String
      Get
        Return _TicketNumber
      End Get
      Set(value As String)
        SetValue(_TicketNumber, value, "TicketNumber")
      End Set
    End Property

    ''' <summary>
    ''' Liste der Lizenzen per Nummer
    ''' Die Property wird immer gesetzt.
    ''' gibts sonst keine Lizenzen sindies halt 0 Einträge.
    ''' </summary>
    ''' <returns></returns>
    Public Property LicenseKeys As New List(Of WebLicenseInfo)

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Speichert die Info in die Datei.
    ''' </summary>
    ''' <param name="Filename">Name der Datei.</param>
    Public Sub SaveToFile(Filename As String)
      ' The folder is created first, so a path into a missing directory works.
      FktFiles.CheckCreateDirForFile(Filename)
      FktJson.ObjectSaveToJsonFile(Filename, Me, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Lädt eine Info aus der Datei.
    ''' </summary>
    ''' <param name="Filename">Name der Datei.</param>
    ''' <returns>Die geladene Info.</returns>
    Public Shared Function LoadFromFile(Filename As String, ModeError As ModeError) As LicenseFile
      ' CheckSum is not verified while loading.
      Return FktJson.ObjectLoadFromJsonFile(Of LicenseFile)(Filename, ModeError, Nothing)
    End Function

#End Region

#Region "Shared"

    ''' <summary>
    ''' Prüfsummen berechnen.
    ''' </summary>
    ''' <param name="License">Die Daten von CheckSum.</param>
    ''' <param name="Password">Password für die Berechnung der Checksumme.</param>
    Public Shared Function GetCheckSum(License As LicenseFile,
                                       Password As String,
                                       Size As Integer) As String
      ' Builds one "Prefix+Name=Value" line per selected property, for example
      ' "L:ProductNumber=12", sorts them, joins them with CRLF and hashes the result with
      ' Password. The same data and password always give the same string.
      Dim Lines As New List(Of String)

      '' Die Daten der Kundeninfo
      Dim CheckSumAttributsKunde = FktClasses.GetProperties_Fuer_AttributeMitAtt(Of LicenseFile, CheckSumAttribute)(BindingFlags.Instance Or BindingFlags.Public)
      ' The file's RegisterType chooses the properties both for the file and for every license
      ' key.
      AddPIs(Lines, License, CheckSumAttributsKunde, License.RegisterType, "L:")

      '' Die Lizenzschlüsselinfos
      Dim CheckSumAttributsWebLicenseInfo = FktClasses.GetProperties_Fuer_AttributeMitAtt(Of WebLicenseInfo, CheckSumAttribute)(BindingFlags.Instance Or BindingFlags.Public)
      ' Each key gets a two-digit prefix: Key00, Key01 and so on. From 100 keys on, the prefix has
      ' three digits. Because the index is part of each line, swapping two keys changes the
      ' checksum.
      Dim n = 0
      For Each LicenseKey As WebLicenseInfo In License.LicenseKeys
        AddPIs(Lines, LicenseKey, CheckSumAttributsWebLicenseInfo, License.RegisterType, $"Key{n.ToString("00")}:")
        n += 1
      Next
      ' Sorting makes the result independent of the order in which reflection returns properties,
      ' since that order is not guaranteed.
      Lines.Sort()

      Dim Str = Lines.GetTextToStrings(vbCrLf)
      Dim HashBlob = FktHash.GetHashBlobMd5(Str, Password)
      ' If Size equals the hash length, the bytes are used unchanged.
      If Not HashBlob.Length = Size Then
        HashBlob = FktHash.HashToNewSize(HashBlob, Size)
      End If
      ' This alphabet must be identical everywhere the checksum is computed, or the sums will not
      ' match.
      Return FktHash.GetString(HashBlob, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ")
    End Function

    ''' <summary>
    ''' Fügt alle Properties aus der Liste zu den Checksummen
    ''' </summary>
    ''' <param name="Lines">Checksumzeilen.</param>
    Private Shared Sub AddPIs(Lines As List(Of String), obj As Object, AttPIs As IEnumerable(Of PropertyInfo_Attr(Of CheckSumAttribute)), RegisterType As RegisterTypeEnum, PraeFix As String)
      ' Any selected property that is Nothing or renders as "" throws. For example, RegisterType
      ' Pc with no ComputerKey gets no checksum. Integer, Date and enum values always render
      ' non-empty, so their defaults pass.
      For Each AttPi In AttPIs
        If AttPi.Attribut.RegisterTypes.Contains(RegisterType) Then
          Dim PI = AttPi.PropertyInfo
          Dim Value = PI.GetValue(obj)?.ToString()
          If Value = "" Then
            Throw FktAllg.GetExNotShowDetail($"Ungültiger Wert für Property '{PI.Name}'.")
          End If
          ' Lines contain the property name, so renaming a marked property changes every checksum
          ' already issued.
          Lines.Add($"{PraeFix}{PI.Name}={Value}")
        End If
      Next
    End Sub

#End Region

  End Class


End Namespace
