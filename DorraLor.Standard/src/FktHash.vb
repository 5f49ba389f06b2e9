Imports System.Security.Cryptography
Imports System.Text.Encoding

Public Class FktHash


  'Liefert mir einen exakt gleichen Fingerabdruck zu einem Text, egal wie oft ich diesen berechne.
  'Max. Größe: 32Bytes
  ''' <summary>
  ''' Liefert einen exakt gleichen Fingerabdruck zu einem Text, egal wie oft ich diesen Text berechne.
  ''' Ein Hash von einem bestehenden und kleineren Wert kann aus dem Hash herausgerechnet werden - das ist nicht möglich.
  ''' Durch einen Passwort, welches im Code verborgen ist, kann ein Hash-Wert nicht ausgerechnet werden. Somit kann auch niemand meinen Hash-Wert berechnen, wenn er den Code nicht hat.
  ''' </summary>
  ''' <param name="Text">Der Klartext</param>
  ''' <param name="Password">Das Passwort</param>
  Public Shared Function GetHashBlobSha256(ByVal Text As String, Password As String) As Byte()
    ' SHA-256 always returns 32 bytes, while MD5 below returns 16.
    Dim HA As SHA256 = SHA256.Create()
    ' Text, Password and salt are joined without a separator. Encoding.ASCII turns each character
    ' above U+007F into "?", so "ä" and "ö" at the same position hash alike.
    Dim cpText = ASCII.GetBytes(Text & Password & salt)
    Return HA.ComputeHash(cpText)
  End Function
  ''' <summary>
  ''' Liefert einen exakt gleichen Fingerabdruck zu einem Text, egal wie oft ich diesen Text berechne.
  ''' Ein Hash von einem bestehenden und kleineren Wert kann aus dem Hash herausgerechnet werden - das ist nicht möglich.
  ''' Durch einen Passwort, welches im Code verborgen ist, kann ein Hash-Wert nicht ausgerechnet werden. Somit kann auch niemand meinen Hash-Wert berechnen, wenn er den Code nicht hat.
  ''' </summary>
  ''' <param name="Text">Der Klartext</param>
  ''' <param name="Password">Das Passwort</param>
  Public Shared Function GetHashBlobMd5(ByVal Text As String, Password As String) As Byte()
    Dim HA As MD5 = MD5.Create()
    Dim cpText = ASCII.GetBytes(Text & Password & salt)
    Return HA.ComputeHash(cpText)
  End Function

  ''' <summary>
  ''' Create a Character-string based on a Byte-array.
  ''' </summary>
  ''' <param name="Blob"></param>
  ''' <returns></returns>
  Public Shared Function GetString(Blob() As Byte, Optional chars As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ") As String
    ' Only the length of cc is used, and each byte picks chars(byte Mod length). For example, byte
    ' 200 with the default 36 chars gives 200 Mod 36 = 20, which is "K". An empty chars throws
    ' DivideByZeroException.
    Dim cc(chars.Length - 1) As Char
    Dim zCC = cc.Length
    Dim ZS(Blob.Length - 1) As Char
    For i = 0 To Blob.Length - 1
      Dim lfdx = Blob(i) Mod zCC
      ZS(i) = chars(lfdx)
    Next
    Return New String(ZS)
  End Function

  ''' <summary>
  ''' This is part of every hash input. Changing it changes all values produced by both hash
  ''' functions.
  ''' </summary>
  Private Shared salt As String = "¸ùmêL" & ChrW(&H8D) & "?"

  ''' <summary>
  ''' Press a long Blob into a shorter Blob.
  ''' Ein Hash von einem bestehenden und kleineren Wert kann aus dem Hash herausgerechnet werden - das ist nicht möglich.
  ''' </summary>
  Public Shared Function HashToNewSize(Blob() As Byte, NewSize As Integer) As Byte()
    Dim neu(NewSize - 1) As Byte
    Dim BlobSize = Blob.Length
    ' The first Min(BlobSize, NewSize) bytes are copied, so equal sizes give a plain copy.
    For i = 0 To Math.Min(BlobSize - 1, NewSize - 1) : neu(i) = Blob(i) : Next
    Dim b As Byte = 85
    ' When growing, each extra byte comes from a running byte that starts at 85. It is XORed with
    ' the blob cyclically and shifted left by i Mod 8, and bits past bit 7 are dropped.
    For i = BlobSize To NewSize - 1
      Dim ip = i Mod BlobSize
      Dim lfSh As Byte = CByte(i Mod 8)
      b = (b Xor Blob(ip)) << (lfSh And 7)
      neu(i) = b
    Next
    ' When shrinking, byte i is folded into position i Mod NewSize by XOR. Only one of these two
    ' loops runs. An empty Blob with NewSize > 0, or NewSize 0 with a non-empty Blob, throws
    ' DivideByZeroException.
    For i = NewSize To BlobSize - 1
      Dim ip = i Mod NewSize
      Dim lfSh As Byte = CByte(i Mod 8)
      b = (b Xor Blob(i)) << (lfSh And 7)
      neu(ip) = neu(ip) Xor b
    Next
    Return neu
  End Function

End Class
