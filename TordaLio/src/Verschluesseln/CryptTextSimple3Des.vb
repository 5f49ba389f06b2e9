Imports System.Text
Imports System.IO
Imports System.Security.Cryptography

Namespace Verschluesseln
    ''' <summary>
    ''' CryptTextSimple3Des diese Klasse verschluesseln einen Text und entschluesselt
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class CryptTextSimple3Des
        ''' <summary>
        ''' Standart Cyptographie Service
        ''' </summary>
        Private TripleDes As Security.Cryptography.TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider

        ''' <summary>
        ''' mit dem Standart-Schlüssel
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Init("DEFAULT_KEY_PLACEHOLDER")
        End Sub
        ''' <summary>
        ''' Mit eigenem Schlüssel
        ''' </summary>
        ''' <param name="key"> Der zu verwendende Schlüssel </param>
        ''' <remarks></remarks>
        Public Sub New(ByVal key As String)
            Init(key)
        End Sub
        ''' <summary>
        ''' Initalisierung
        ''' </summary>
        ''' <param name="key"> Schlüsselwert </param>
        Public Sub Init(ByVal key As String)
            ' Lenght of the key in bytes
            TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub
        ''' <summary>
        '''  Verschlüsselt einen Klartext
        ''' </summary>
        ''' <param name="plaintext"> Klartext </param>
        ''' <returns> Verschlüsselter Text </returns>
        Public Function Verschluesseln(ByVal plaintext As String) As String
            If plaintext = Nothing Then
                plaintext = ""
            End If
            ' Convert the plaintext string to a byte array.
            Dim plaintextBytes() As Byte = Encoding.Unicode.GetBytes(plaintext)
            ' Create the stream.
            Dim ms As New MemoryStream
            ' Create the encoder to write to the stream.
            Dim encStream As New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
            ' Use the crypto stream to write the byte array to the stream.
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            encStream.FlushFinalBlock()
            ' Convert the encrypted stream to a printable string.
            Return Convert.ToBase64String(ms.ToArray)
        End Function
        ''' <summary>
        ''' Entschlüsselt einen Text
        ''' </summary>
        ''' <param name="encryptedtext"> Verschlüsselter Text </param>
        ''' <returns> Normaler Text </returns>
        Public Function Entschluesseln(ByVal encryptedtext As String) As String
            Try
                Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)
                Dim ms As New MemoryStream
                Dim decStream As New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
                decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
                decStream.FlushFinalBlock()
                Return Encoding.Unicode.GetString(ms.ToArray)
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Truncate a hash by taking a certain number of leading bytes from the hash value.
        ''' </summary>
        ''' <param name="key"> Schlüssel, der gehasht werden soll </param>
        ''' <param name="length"> Anzahl der Bytes, die für den Key verwendet werden sollen </param>
        ''' <returns> Byte Array </returns>
        Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
            Dim sha1 As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider
            ' Hash the key.
            Dim keyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(key)
            Dim hash() As Byte = sha1.ComputeHash(keyBytes)
            ReDim Preserve hash(length - 1)
            Return hash
        End Function
    End Class
End Namespace
