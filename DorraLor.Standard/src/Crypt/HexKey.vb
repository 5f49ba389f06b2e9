Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Crypt

    <Serializable()>
    Public Class HexKey
    Inherits PropertyChangedBase

#Region "Konstruktor"
        ''' <summary>
        ''' Generates a fresh random 8-byte key.
        ''' </summary>
        Public Sub New()
            Me.New(8)
        End Sub
        Public Sub New(ByVal KeySize As Integer)
            Me.KeySize = KeySize
            InitNew()
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' ReadOnly only affects designers. Changing KeySize later leaves the stored string as it
        ''' is until the next assignment.
        ''' </summary>
        <System.ComponentModel.ReadOnly(True)>
        Public Property KeySize As Integer = 8
        Private _HexKeyString As String
        <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.ConverterDisable))>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property HexKeyString As String
            Get
                Return _HexKeyString
            End Get
            Set(value As String)
                ' Normalizes to exactly KeySize * 2 hex digits: longer input is cut, shorter input
                ' is padded with '0', e.g. KeySize 4 turns 'ABC' into 'ABC00000'. A result failing
                ' IsValidHexString leaves the old value.
                value = value.Ok
                Dim XX As Integer = KeySize * 2
                If value.Length > XX Then
                    value = value.Substring(0, XX)
                Else
                    For i As Integer = value.Length To KeySize * 2 - 1
                        value += "0"
                    Next
                End If
                If FktHexadecimalEncoding.IsValidHexString(value) Then Me.SetValue(_HexKeyString, value, "HexKeyString")
            End Set
        End Property
#End Region

#Region "Methoden"
        Public Function GetByteArray() As Byte()
            Return FktHexadecimalEncoding.GetByteArrayFromHexString(HexKeyString)
        End Function
        ''' <summary>
        ''' Goes through the HexKeyString setter, so a blob is cut or zero-padded to KeySize bytes.
        ''' </summary>
        Public Sub FromByteArray(Blob As Byte())
            HexKeyString = FktHexadecimalEncoding.GetHexStringFromByteArray(Blob)
        End Sub
        ''' <summary>
        ''' Fills KeySize bytes from the platform cryptographic random generator and stores them as
        ''' hex.
        ''' </summary>
        Public Sub InitNew()
            Dim Data(KeySize - 1) As Byte
            Using Rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
                Rng.GetBytes(Data)
            End Using
            Me.FromByteArray(Data)
        End Sub
        Public Function CloneObj() As HexKey
            Return Clone(Of HexKey)()
        End Function
        ''' <summary>
        ''' Yields an empty string instead of the key digits.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ""
        End Function
#End Region

    End Class


End Namespace
