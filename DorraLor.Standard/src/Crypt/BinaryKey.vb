Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Crypt

    <Serializable()>
    Public Class BinaryKey
    Inherits PropertyChangedBase
        ''' <summary>
        ''' Shared by every instance; setting it to Nothing makes GetEncoding fall back to UTF8.
        ''' </summary>
        Public Shared Encoding As System.Text.Encoding = System.Text.Encoding.UTF8

#Region "Konstruktor"
        ''' <summary>
        ''' Leaves KeyString as Nothing; no key exists until InitNew runs or a setter is called.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' KeySize is assigned before InitNew because both key generation and the KeyString padding
        ''' read it.
        ''' </summary>
        Public Sub New(KeySize As Integer)
            Me.KeySize = KeySize
            InitNew()
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' ReadOnly only affects designers such as property grids; code can still assign KeySize.
        ''' </summary>
        <System.ComponentModel.ReadOnly(True)>
        Public Property KeySize As Integer = 8
        Private _KeyString As String
        Public Property KeyString As String
            Get
                Return _KeyString
            End Get
            Set(value As String)
                ' Short input is padded with 'x' up to KeySize characters, e.g. 'ab' with KeySize
                ' 4 becomes 'abxx'; longer input is kept whole. If IsValidKeyString rejects the
                ' result, the previous value stays.
                value = value.Ok
                Dim XX As Integer = value.Length
                For i As Integer = XX To KeySize - 1
                    value += "x"
                Next
                If FktHexadecimalEncoding.IsValidKeyString(value) Then Me.SetValue(_KeyString, value, "KeyString")
            End Set
        End Property
        ''' <summary>
        ''' Excluded from XML serialization, so only KeyString is persisted; this value is derived
        ''' from it through the current encoding.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property KeyHexString As String
            Get
                Return FktHexadecimalEncoding.GetHexStringFromText(KeyString, GetEncoding())
            End Get
            Set(value As String)
                If FktHexadecimalEncoding.IsValidHexString(value) Then KeyString = FktHexadecimalEncoding.GetStringFromHexString(value, GetEncoding())
            End Set
        End Property
#End Region

#Region "Methoden"
        Public Function GetByteArray() As Byte()
            Return FktHexadecimalEncoding.GetByteArrayFromString(KeyString, GetEncoding())
        End Function
        Private Function GetEncoding() As System.Text.Encoding
            Return If(Encoding Is Nothing, System.Text.Encoding.UTF8, Encoding)
        End Function
        Public Sub InitNew()
            ' For KeySize 8, XX = CInt(8 / 4) = 2, so Hole_Zufalls_Zeichen gets 6 and 2 as its
            ' second and third arguments.
            Dim XX As Integer = CInt(KeySize / 4)
            Dim Key As String = FktString.Hole_Zufalls_Zeichen(0, KeySize - XX, XX, 0, Nothing)
            KeyString = Key
        End Sub
        Public Function CloneObj() As BinaryKey
            Return Clone(Of BinaryKey)()
        End Function
        Public Overrides Function ToString() As String
            Return ""
        End Function
#End Region

    End Class


End Namespace
