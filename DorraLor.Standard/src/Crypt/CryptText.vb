Imports DorraLor.Extensions

Namespace Crypt

    ''' <summary>
    ''' Substitution cipher over a chosen character set: the key drives a permutation of the enabled
    ''' characters, and characters outside the set pass through unchanged, so output length always
    ''' equals input length.
    ''' </summary>
    Public Class CryptText
    Implements Interfaces.ICrypt

#Region "Klassen"
        ''' <summary>
        ''' Table of 256 entries indexed by byte value; an entry is OK when that character belongs
        ''' to the enabled set.
        ''' </summary>
        Private Class c2Bytes_Lst
        Inherits List(Of c2Bytes)

            ''' <summary>
            ''' Marks a byte as enabled and records it as its own plain value B1.
            ''' </summary>
            Public Sub Init_Ascii(ASCII As Byte)
                Dim I As c2Bytes = Me(ASCII)
                I.OK = True
                I.B1 = ASCII : I = Nothing
            End Sub
            Public Sub Init_Ascii(ASCII As Char)
                Init_Ascii(AscW(ASCII))
            End Sub
        Public Function To_String1() As String
            Dim S As String = ""

            For I As Integer = 0 To Me.Count - 1
                If Me(I).OK Then S &= Me(I).C1
            Next
            Return S
        End Function
        Public Function To_String2() As String
            Dim S As String = ""

            For I As Integer = 0 To Me.Count - 1
                If Me(I).OK Then S &= Me(I).C2
            Next
            Return S
        End Function
        Public Function To_String3() As String
            Dim S As String = ""

            For I As Integer = 0 To Me.Count - 1
                If Me(I).OK Then S &= Me(I).C3
            Next
            Return S
        End Function
        Public Sub New()

            For I As Integer = 0 To 255
                Me.Add(New c2Bytes)
            Next

        End Sub
        ''' <summary>
        ''' Returns the enabled byte values in ascending order.
        ''' </summary>
        Public Function Get_Index_OK() As Bytes
            Dim L As Bytes = New Bytes
            For I As Integer = 0 To 255
                If Me(I).OK Then L.Add(I)
            Next
            Return L
        End Function
        ''' <summary>
        ''' Runs after every B2 is assigned: it stores the inverse mapping in B3 (if A maps to B,
        ''' then B's B3 is A) and links each enabled entry to its nearest enabled neighbours,
        ''' wrapping between 255 and 0.
        ''' </summary>
        Public Sub Set_Reverse_Vor_Zurueck()
            For I As Integer = 0 To 255
                Dim B As Byte = I
                Dim v2 As c2Bytes = Me.Item(B)
                If v2.OK Then
                    Me.Item(v2.B2).B3 = B
                    v2.Next_Vor = Hole_Index_Next_Vor(B)
                    v2.Next_Zurueck = Hole_Index_Next_Back(B)
                End If
            Next
        End Sub
        Private Function Hole_Index_Next_Back(ByVal AbIndex As Byte) As Byte
            For A As Byte = 0 To 255

                If AbIndex = 0 Then AbIndex = 255 Else AbIndex -= 1

                If Me(AbIndex).OK Then Return AbIndex
            Next

            Return AbIndex
        End Function
        ''' <summary>
        ''' Called only for enabled indexes, so the forward walk stops at the latest back at the
        ''' start index; with a single enabled character, Next_Vor is that character itself.
        ''' </summary>
        Private Function Hole_Index_Next_Vor(ByVal AbIndex As Byte) As Byte
            Dim A As Byte = 0
            While A < 256
                If AbIndex = 255 Then AbIndex = 0 Else AbIndex += 1

                If Me(AbIndex).OK Then Return AbIndex

            End While
            Return AbIndex
        End Function

    End Class
        Private Class c2Bytes
            Public OK As Boolean = False
            ''' <summary>
            ''' B1 is the plain byte, B2 the substitute it encrypts to, and B3 the plain byte that
            ''' decrypts from this entry.
            ''' </summary>
            Public B1 As Byte, B2 As Byte, B3 As Byte
            Public ReadOnly Property C1 As Char
                Get
                    Return B1.Chr
                End Get
            End Property
            Public ReadOnly Property C2 As Char
                Get
                    Return B2.Chr
                End Get
            End Property
            Public ReadOnly Property C3 As Char
                Get
                    Return B3.Chr
                End Get
            End Property
            Public Next_Vor As Byte
            Public Next_Zurueck As Byte

            Public Overrides Function ToString() As String
                Return String.Format("{0}{1}{2}", C1, C2, C3)
            End Function
        End Class
        Private Class Bytes
        Inherits List(Of Byte)
            Public Function Clone() As Bytes
                Dim L As New Bytes
                L.AddRange(Me)
                Return L
            End Function
        End Class
#End Region

#Region "Konstruktor"
        ''' <summary>
        ''' EnableString is stored before Password, so the table is built once with both values.
        ''' </summary>
        Public Sub New(Key As String, EnableString As String)
            mEnableString = EnableString
            Me.Password = Key
        End Sub
        Public Sub New(Key As String)
            ' An empty key is replaced by a fixed default; the two-argument constructor keeps an
            ' empty key as given.
            If Key = "" Then Key = "bleo"
            Me.Password = Key
        End Sub
#End Region

#Region "private Konstanten"
        ''' <summary>
        ''' Rebuilt from scratch whenever Password or EnableString is set.
        ''' </summary>
        Private Zeichen As c2Bytes_Lst = New c2Bytes_Lst
#End Region

#Region "Properties"
        Private mKey As String = ""
        Public Property Password As String Implements Interfaces.ICrypt.Password
            Get
                Return mKey
            End Get
            Set(value As String)
                mKey = value
                Init_Zeichen()
            End Set
        End Property
        Private mEnableString As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ 0123456789+-*/_.\:"
        Public Property EnableString As String
            Get
                Return mEnableString
            End Get
            Set(value As String)
                mEnableString = value
                Init_Zeichen()
            End Set
        End Property
#End Region

#Region "Methoden"
    Public Overridable Function EnCrypt(Text As String) As String Implements Interfaces.ICrypt.EnCrypt
        If Text = "" Then Return ""
        Dim S As String = ""

        For I As Integer = 0 To Text.Length - 1
            Dim C As Char = Text.Chars(I)

            Dim ASCII As Byte = C.Asc
            If Me.Zeichen(ASCII).OK Then

                ' The step count depends only on the text length, which decryption sees unchanged.
                ' For length 7, each character moves 2 steps forward through the enabled set
                ' before substitution.
                Dim Anz As Integer = Text.Length Mod 5

                For J As Integer = 1 To Anz
                    Dim ii As c2Bytes = Me.Zeichen(ASCII)
                    ASCII = Me.Zeichen(ASCII).Next_Vor


                Next
                S &= Me.Zeichen(ASCII).C2
            Else
                S &= C

            End If
        Next
        Return S

    End Function
    ''' <summary>
    ''' Undoes EnCrypt in reverse order: it maps through B3 first, then steps backward Anz times via
    ''' Next_Zurueck.
    ''' </summary>
    Public Overridable Function DeCrypt(Text As String) As String Implements Interfaces.ICrypt.DeCrypt
        If Text = "" Then Return ""
        Dim S As String = ""

        For I As Integer = 0 To Text.Length - 1
            Dim C As Char = Text.Chars(I)

            Dim ASCII As Byte = C.Asc
            If Me.Zeichen(ASCII).OK Then
                ASCII = Me.Zeichen(ASCII).B3
                Dim Anz As Integer = Text.Length Mod 5

                For J As Integer = 1 To Anz
                    Dim ii As c2Bytes = Me.Zeichen(ASCII)
                    ASCII = Me.Zeichen(ASCII).Next_Zurueck


                Next

                S &= Me.Zeichen(ASCII).C1
            Else
                S &= C

            End If
        Next
        Return S

    End Function
#End Region

#Region "private Methoden"
    Private Sub Init_Zeichen()
        Zeichen = New c2Bytes_Lst

        ' A character repeated in EnableString just marks the same entry again.
        For I As Integer = 0 To mEnableString.Length - 1
                Zeichen.Init_Ascii(mEnableString.Chars(I).Asc)
            Next
            Dim L As Bytes = Zeichen.Get_Index_OK
            ' L fixes the order in which entries are assigned; L2 is the pool of substitutes still
            ' free, so each enabled character is used as a substitute exactly once.
            Dim L2 As Bytes = L.Clone

            ' The start byte is XORed with every key character; an empty key leaves it at 55.
            Dim Key As Byte = 55
            For I As Integer = 0 To mKey.Length - 1
                Dim x1 As Byte = mKey.Chars(I).Asc
                Key = Key Xor x1
            Next

            Dim II As Integer = 0
            ' Worked example with enabled 'abc' and key 'A' (65): the start is 55 Xor 65 = 118.
            ' Step 1 gives Key 55, 55 Mod 3 = 1, so a→b. Step 2 gives Key 118, 118 Mod 2 = 0, so
            ' b→a. Step 3 gives c→c.
            For I As Integer = 0 To L2.Count - 1
                Dim x1 As Byte = L2.Count

                If mKey.Length > 0 Then Key = Key Xor mKey.Chars(II).Asc
                ' L2 shrinks each pass, so the Mod keeps the index inside the remaining pool.
                Dim MaxWert As Byte = Key Mod x1
                Dim Wert As Byte = L2(MaxWert)
                Dim Wert2 As Byte = L(I)


                Zeichen(Wert2).B2 = Zeichen(Wert).B1


                L2.RemoveAt(MaxWert)

                II += 1
                ' After the last key character, II wraps to 1 for keys longer than one character,
                ' so key index 0 takes part only in the first pass.
                If II > (mKey.Length - 1) Then II = If(mKey.Length > 1, 1, 0)

            Next
            Zeichen.Set_Reverse_Vor_Zurueck()

       End Sub
#End Region

    End Class

End Namespace
