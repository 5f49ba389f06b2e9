Imports System.Text
Imports System.Security.Cryptography
Imports System.Text.ASCIIEncoding

Public Class FktHexadecimalEncoding
  ''' <summary>
  ''' If Function's input-Parameter is 'nothing': Default-Encoding for all Conversions.
  ''' </summary>
  ''' <remarks></remarks>
  Public Shared Property DefaultEncoding As Encoding = Encoding.Unicode

  ''' <summary>
  ''' Liefert den HexString vom übergebenen Text.
  ''' </summary>
  ''' <param name="Text">Der zu konvertierende Text.</param>
  ''' <returns>Die Hexadezimalzahl als String.</returns>
  ''' <remarks></remarks>
  Public Shared Function GetHexStringFromText(ByVal Text As String, Optional ByVal Encoding As Encoding = Nothing) As String
    If (Encoding Is Nothing) Then Encoding = DefaultEncoding
    Dim bytes = Encoding.GetBytes(Text)
    Return GetHexStringFromByteArray(bytes)
  End Function

  ''' <summary>
  ''' Konvertiert ein Byte-Array in einen Hex-String.
  ''' </summary>
  ''' <param name="bytes">Das zu konvertierende Byte-Array.</param>
  ''' <returns>Der HexString.</returns>
  ''' <remarks></remarks>
  Public Shared Function GetHexStringFromByteArray(ByVal bytes() As Byte) As String
    Dim sb = New StringBuilder()
    For Each b In bytes
      ' Always two uppercase digits per byte, so {10, 255} gives "0AFF".
      sb.Append(b.ToString("X2"))
    Next
    Return sb.ToString()
  End Function
  ''' <summary>
  ''' Konvertiert eine Hexadezimalzahl in ein Byte-Array.
  ''' </summary>
  ''' <param name="hexString">Die Hexadezimalzahl als String.</param>
  ''' <returns>Ein Byte-Array.</returns>
  ''' <remarks></remarks>
  Public Shared Function GetByteArrayFromHexString(ByVal hexString As String) As Byte()
    ' Two hex characters make one byte, so "0AFF" gives {10, 255}. An empty string gives an empty
    ' array.
    Dim bytes = New Byte(CInt(hexString.Length / 2 - 1)) {}
    For i = 0 To bytes.Length - 1
      bytes(i) = System.Convert.ToByte(hexString.Substring(i * 2, 2), 16)
    Next
    Return bytes
  End Function

  ''' <summary>
  ''' Konvertiert eine Hexadezimalzahl in ein String.
  ''' </summary>
  ''' <param name="hexString">Die Hexadezimalzahl als String.</param>
  ''' <returns>Ein Text.</returns>
  ''' <remarks></remarks>
  Public Shared Function GetStringFromHexString(ByVal hexString As String, Optional Encoding As System.Text.Encoding = Nothing) As String
    If (Encoding Is Nothing) Then Encoding = DefaultEncoding
    Dim bytes = GetByteArrayFromHexString(hexString)
    ' Decode with the same encoding that was used for GetHexStringFromText, or the text comes back
    ' garbled.
    Return Encoding.GetString(bytes)
  End Function

  ''' <summary>
  ''' Erzeugt RSA-Crypter aus einem HexString
  ''' </summary>
  ''' <param name="hexString"></param>
  ''' <returns></returns>
  Public Shared Function GetRSACrypterFromHexString(ByVal hexString As String) As System.Security.Cryptography.RSACryptoServiceProvider
    Dim bytes = GetByteArrayFromHexString(hexString)
    Return GetRSACrypterFromByteArray(bytes)
  End Function

  ''' <summary>
  ''' Erzeugt RSA-Crypter aus einem byte() - EXPORT FORMAT: CalculatedSignatureKeyAsBlob()         840 bytes (enthält 3 Keys: PUBLIC SIGNATUR, privat, PUBLIC SIGNATURVERIFICATION)
  ''' </summary>
  ''' <param name="Blob">Blob-Bytearray, das in einen RSACryptoServiceProvider umgewandelt werden soll.
  ''' </param>
  Public Shared Function GetRSACrypterFromByteArray(ByVal Blob As Byte()) As System.Security.Cryptography.RSACryptoServiceProvider
    Dim SA = New RSACryptoServiceProvider()
    ' Expects a CryptoAPI key blob as produced by ExportCspBlob. The provider holds a private key
    ' only if the blob contains one.
    SA.ImportCspBlob(Blob)
    ' The imported key is not kept in the machine's key container after the provider is disposed.
    SA.PersistKeyInCsp = False
    Return SA
  End Function

  Public Shared Function GetBase64StringFromByteArray(ByVal Blob As Byte()) As String
    ' None means no line breaks are inserted, however long the blob.
    Return System.Convert.ToBase64String(Blob, Base64FormattingOptions.None)
  End Function

  Public Shared Function GetByteArrayFromBase64String(ByVal Base64String As String) As Byte()
    Return System.Convert.FromBase64String(Base64String)
  End Function
  Public Shared Function GetStringFromByteArray(ByVal Blob As Byte(), Optional Encoding As System.Text.Encoding = Nothing) As String
    If (Encoding Is Nothing) Then Encoding = DefaultEncoding
    Return Encoding.GetString(Blob)
  End Function
  Public Shared Function GetByteArrayFromString(ByVal Text As String, Optional Encoding As Encoding = Nothing) As Byte()
    If (Encoding Is Nothing) Then Encoding = DefaultEncoding
    Return Encoding.GetBytes(Text)
  End Function
  Public Shared Function IsValidHexString(hexString As String) As Boolean
    ' Lowercasing first lets "A" to "F" pass the lowercase set.
    Dim test = hexString.ToLower()
    Dim liste = test.ContainsOnlyChars("0123456789abcdef".ToArray(), True)
    Return (liste.Count = 0)
  End Function

  Public Shared Function IsValidKeyString(KeyString As String) As Boolean
    ' Only ASCII letters, digits and underscore are allowed, with no hyphen or space.
    Dim liste = KeyString.ContainsOnlyChars("ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_".ToArray(), True)
    Return (liste.Count = 0)
  End Function

End Class
