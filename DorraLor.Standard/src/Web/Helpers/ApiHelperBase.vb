Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports DorraLor.Extensions

Namespace Web.Helpers

    ''' <summary>
    ''' Allgemeine Hilfe Rüstzeug für Api Kommunikation zwischen Client und Server
    ''' </summary>
    <Serializable>
    Public MustInherit Class ApiHelperBase

#Region "Constructors"

        ''' <summary>
        ''' These start as "" because the send checks and the client's timestamp logic compare
        ''' against "". ClientKey and UserKey stay Nothing, but VB's = "" treats Nothing as empty,
        ''' so their checks still fire.
        ''' </summary>
        Protected Sub New()
            ContentString = ""
            UserAgent = ""
            UserInfo = ""
            Timestamp = ""
        End Sub

#End Region 'Constructors

#Region "Properties"

        ''' <summary>
        ''' Content Data as Json tring
        ''' </summary>
        Public Property ContentString As String

        ''' <summary>
        ''' UserAgent
        ''' </summary>
        Public Property UserAgent As String

        ''' <summary>
        ''' Userinformation as Key Value Pair (Key1=Value;Key2=Value2...)
        ''' </summary>
        Public Property UserInfo As String

        ''' <summary>
        ''' Unix Timestamp
        ''' </summary>
        Public Property Timestamp As String

        ''' <summary>
        ''' Client Key (Des Clients zur Identifizierung wer anfragen schickt)
        ''' </summary>
        Public Property ClientKey As String

        ''' <summary>
        ''' User Key (optional um den User innerhalb eines Clients zu identifizieren)
        ''' </summary>
        Public Property UserKey As String

#End Region 'Properties

#Region "Methods"

        ''' <summary>
        ''' Liefert ein Set der Eigenschaften die mit User beginnen
        ''' </summary>
        ''' <returns></returns>
        Public Function GetUserProperties() As IEnumerable(Of PropertyInfo)
            ' The match is by name prefix and ignores case, so UserAgent, UserInfo, UserKey and
            ' any derived property starting with "User" are all returned.
            Return Me.GetType.GetProperties.Where(Function(x) x.Name.StartsWith("User", StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>
        ''' Liefert die Eigenschaften die mit User beginnen als Text aus Namen und Werten
        ''' </summary>
        ''' <param name="Separator"></param>
        ''' <returns></returns>
        Public Function GetUserPropertiesInfo(Separator As String) As String
            Return GetUserProperties().GetTextNameValues(Me, Separator)
        End Function

        ''' <summary>
        ''' Liefert die Uri die versendet werden soll
        ''' </summary>
        ''' <returns></returns>
        Public MustOverride Function GetUri() As String

        ''' <summary>
        ''' Prüft dass ein Senden an den Server möglich ist
        ''' </summary>
        Public Sub CheckAndThrowValidToSend()
            ' The order of the checks decides which missing value is reported. GetUri is checked
            ' last because derived types build it.
            If ClientKey = "" Then Throw New Exception("ClientKey Not set")
            If UserKey = "" Then Throw New Exception("UserKey Not set")
            If Timestamp = "" Then Throw New Exception("Timestamp Not set")
            If UserInfo = "" Then Throw New Exception("UserInfo Not set")
            If UserAgent = "" Then Throw New Exception("UserAgent Not set")
            If GetUri() = "" Then Throw New Exception("GetUri Not set")
        End Sub

        ''' <summary>
        ''' Liefert die Signatur des Requests
        ''' </summary>
        ''' <returns></returns>
        Public Function GetSignRequest(SecretKey As String) As String
            ' The signed text is uri, content and timestamp joined by line feeds, e.g.
            ' "uri\n\n1700000000" when ContentString is empty. The server must rebuild exactly the
            ' same text, so changing the order, the separator or the URI building breaks
            ' verification.
            Dim signString = String.Join(ControlChars.Lf,
                                         GetUri(),
                                         ContentString,
                                         Timestamp)
            Return GetHashHmacFromHexString(signString, SecretKey)
        End Function

        ''' <summary>
        ''' Errechnet den HMAC-SHA256 Hash als Hexadecimal-String
        ''' </summary>
        ''' <param name="message"></param>
        ''' <param name="SecretKey"></param>
        ''' <returns></returns>
        Private Function GetHashHmacFromHexString(message As String, SecretKey As String) As String
            ' Key and message are both UTF-8 encoded. HMAC-SHA256 gives 32 bytes, which become a
            ' 64-character hex string.
            Dim key = Encoding.UTF8.GetBytes(SecretKey)
            Dim text = Encoding.UTF8.GetBytes(message)
            Using hmac = New HMACSHA256(key)
                hmac.Initialize()
                Dim hasBytes = hmac.ComputeHash(text)
                Dim hasHex = FktHexadecimalEncoding.GetHexStringFromByteArray(hasBytes)
                Return hasHex
            End Using
        End Function

#End Region 'Methods

#Region "ToDictionary"

        ''' <summary>
        ''' Erzeugt aus den public Felder als Dictionary-Collection
        ''' </summary>
        Public Function ToDictionary() As Dictionary(Of String, String)
            Dim Dictionary As New Dictionary(Of String, String)
            ToDictionary(Dictionary)
            Return Dictionary
        End Function

        ''' <summary>
        ''' Fügt die Listen der Eigenschaften nach Dictionary hinzu
        ''' </summary>
        ''' <param name="Dictionary">Das Ziel-Dictionary</param>
        Public Sub ToDictionary(Dictionary As IDictionary(Of String, String))
            ' Only String-typed public properties are copied, and values may be Nothing. Add
            ' throws on a key that already exists, so the target must not already hold any of
            ' these names.
            Dim info = Me.GetType.GetProperties()
            For Each PropInfo In info
                If Not PropInfo.PropertyType.IsString Then
                    Continue For
                End If
                Dictionary.Add(PropInfo.Name, CStr(PropInfo.GetValue(Me)))
            Next
        End Sub

#End Region 'ToDictionary

    End Class

End Namespace
