Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Linq
Imports System.Net
Imports DorraLor.Extensions

Public Class FktUri

    ''' <summary>
    '''     we need a separator that is always treated as a '/' character and UriBuilder does not offer any way to enforce
    '''     that it uses the '/' character on all platforms.
    ''' </summary>
    Public Shared Separator As Char = CByte(47).Chr

    ''' <summary>
    '''     Use the configured separator to combine URI segments and ensure that there is only one separator at the intersections of URI
    '''     segments.
    ''' </summary>
    ''' <param name="uri">An initial URI string.</param>
    ''' <param name="segments">The URI segments.</param>
    ''' <returns>The combined uri, uses the configured separator to combine URI segments.</returns>
    ''' <remarks>
    '''     remarks copied from WebApiClient.Url.UrlExtensions.Combine()
    ''' </remarks>
    Public Shared Function Combine(ByVal uri As String, ParamArray ByVal segments As String()) As String
        ' A blank base returns "" even when segments are given. With no segments the base is
        ' returned as it is.
        If String.IsNullOrWhiteSpace(uri) Then Return ""
        If segments Is Nothing OrElse segments.Length = 0 Then Return uri
        Return segments.Aggregate(uri, Function(current, segment) String.Format("{0}/{1}", current.TrimEnd(Separator), segment.TrimStart(Separator)))
    End Function

    ''' <summary>
    '''     encodes a UrlPaths und Parameters to a url
    '''     Parameters will appended with '?':
    '''     example:
    '''     http://ServerName/AppPath/SubPath?KundeID=5&RgNr=3
    ''' </summary>
    ''' <param name="UrlPaths"></param>
    ''' <param name="Parameters"></param>
    ''' <returns></returns>
    Public Shared Function BuildUrl(UrlPaths As IEnumerable(Of String), Parameters As NameValueCollection) As String

        ' In VB, x <> "" treats Nothing as "", so Nothing entries are dropped as well.
        Dim UrlPathList As List(Of String) = UrlPaths.Where(Function(x) x <> "").ToList

        'Alle Trennzeichen-Wegtrimmen, so das nur kein Trennzeichen am anfang und ende sein kann
        For i = 0 To UrlPathList.Count - 1
            ' Trims both ends, so {"/App/", "Sub"} joins to "App/Sub".
            UrlPathList(i) = UrlPathList(i).Trim(Separator)
        Next

        'Den Pfad zusammensetzen
        Dim ResultUrl As String = String.Join(Separator, UrlPathList)
        Dim anzParameters As Integer = 0

        'Die Parameter appenden
        If Parameters IsNot Nothing Then
            For Each Key As String In Parameters.Keys
                ' A key with several values returns them comma-joined, and they are encoded as one
                ' value.
                Dim Value As String = Parameters(Key)
                ' Only values are URL-encoded. Keys are appended as they are.
                Dim EncodeValue As String = WebUtility.UrlEncode(Value)
                ResultUrl &= If(anzParameters = 0, "?", "&")
                ResultUrl &= String.Format("{0}={1}", Key, EncodeValue)
                anzParameters += 1
            Next
        End If

        Return ResultUrl

    End Function


End Class
