Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Namespace Crypt

Public NotInheritable Class StringCrypterSimple3Des
  Implements DorraLor.Interfaces.ICrypt
  Private TripleDes As New TripleDESCryptoServiceProvider()

  Private _Key As String
  Public Property Password As String Implements DorraLor.Interfaces.ICrypt.Password
    Get
      Return _Key
    End Get
    Set(value As String)
      If value = "" Then value = "<DEFAULT_PASSWORD>"
      _Key = value
      Init()
    End Set
  End Property
  Public Sub New(Key As String)
    Password = Key
  End Sub
  Public Sub New()
    Password = ""
  End Sub
  Private Sub Init()
    TripleDes.Key = TruncateHash(Password, TripleDes.KeySize \ 8)
    TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
  End Sub
  Public Function EnCrypt(ByVal plaintext As String) As String Implements Interfaces.ICrypt.EnCrypt
    Dim Result As String = ""

    ' Convert the plaintext string to a byte array. 
    Try
      If plaintext <> "" Then
        Dim plaintextBytes() As Byte
        plaintextBytes = System.Text.Encoding.Unicode.GetBytes(plaintext)

        ' Create the stream.
        Using ms As New System.IO.MemoryStream()
          ' Create the encoder to write to the stream.

          Using encStream As New CryptoStream(ms,
                                            TripleDes.CreateEncryptor(),
                                            System.Security.Cryptography.CryptoStreamMode.Write)
            ' Use the crypto stream to write the byte array to the stream.
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            encStream.FlushFinalBlock()
          End Using
          ' Convert the encrypted stream to a printable string.
          Result = Convert.ToBase64String(ms.ToArray)
        End Using

      End If
    Catch ex As Exception
    End Try
    Return Result
  End Function
  Public Function DeCrypt(ByVal encryptedtext As String) As String Implements Interfaces.ICrypt.DeCrypt
    Dim Result As String = ""
    Try
      If encryptedtext <> "" Then
        ' Convert the encrypted text string to a byte array. 
        Dim encryptedBytes() As Byte
        encryptedBytes = Convert.FromBase64String(encryptedtext)

        ' Create the stream.
        Dim plaintextBytes() As Byte = Nothing
        Using ms As New System.IO.MemoryStream
          ' Create the decoder to write to the stream.
          Using decStream As New CryptoStream(ms,
                                            TripleDes.CreateDecryptor(),
                                            System.Security.Cryptography.CryptoStreamMode.Write)


            ' Use the crypto stream to write the byte array to the stream.
            decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
            decStream.FlushFinalBlock()
            plaintextBytes = ms.ToArray
          End Using
          Result = System.Text.Encoding.Unicode.GetString(plaintextBytes)
        End Using
      End If
    Catch ex As Exception
    End Try
    Return Result

  End Function

  Private Function TruncateHash(
   ByVal key As String,
   ByVal length As Integer) As Byte()
    Dim sha1 As New SHA1CryptoServiceProvider

    ' Hash the key.  
    Dim keyBytes() As Byte =
        System.Text.Encoding.Unicode.GetBytes(key)
    Dim hash() As Byte = sha1.ComputeHash(keyBytes)

    ' Truncate or pad the hash.  
    ReDim Preserve hash(length - 1)
    Return hash
  End Function

End Class
End Namespace
