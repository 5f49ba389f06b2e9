Namespace Crypt

    ''' <summary>
    ''' Adds a rotation and a position swap before the base substitution and undoes them after it on
    ''' decryption. All three steps keep the length, so the length-derived counts match in both
    ''' directions.
    ''' </summary>
    Public Class CryptText2
        Inherits CryptText

    Public Sub New(ByVal Key As String, ByVal EnableString As String)
        MyBase.New(Key, EnableString)

    End Sub
    Public Sub New(ByVal Key As String)
        MyBase.New(Key)

    End Sub

    Public Overrides Function EnCrypt(ByVal Text As String) As String
        Dim S As String = ShiftString(Text, True)
        Dim S2 As String = PosTauschen(S, True)
        Return MyBase.EnCrypt(S2)
    End Function

    Public Overrides Function DeCrypt(ByVal Text As String) As String
        Dim S As String = MyBase.DeCrypt(Text)
        Dim S2 As String = PosTauschen(S, False)
        Return ShiftString(S2, False)
    End Function
    ''' <summary>
    ''' Rotates left by CInt(Length / 3); Left = False rotates by the remainder, which undoes it.
    ''' For example, 'abcdefg' shifts by 2 to 'cdefgab', and a shift by 5 brings it back.
    ''' </summary>
    Public Function ShiftString(ByVal Text As String, ByVal Left As Boolean) As String
        Dim Shift As Integer = CInt(Text.Length / 3)
        If Not Left Then Shift = Text.Length - Shift

        Return Text.Substring(Shift, Text.Length - Shift) & Text.Substring(0, Shift)
    End Function

#Region "Private Methoden"
    ''' <summary>
    ''' Swaps positions x and x + offset for x = 0, 3, 6, … below offset. The pairs never overlap,
    ''' so the same call undoes itself. For length 7, offset = CInt(3.5) = 4, so only 0↔4 is
    ''' swapped.
    ''' </summary>
    Private Function PosTauschen(ByVal Text As String, ByVal Encrypt As Boolean) As String
        Dim offset As Integer = CInt(Text.Length / 2)
        Dim anz As Integer = CInt(Text.Length / 2)
        Dim I As Integer = 3
        Dim Data(Text.Length - 1) As Char
        Text.CopyTo(0, Data, 0, Data.Length)
        For x As Integer = 0 To anz - 1 Step I
            Dim Pos As Integer = x + offset
            If Pos > Data.Length - 1 Then Exit For
            Dim Wert1 As Char = Data(x)
            Data(x) = Data(Pos)
            Data(Pos) = Wert1
        Next

        Return New String(Data)
    End Function
#End Region

End Class

End Namespace
