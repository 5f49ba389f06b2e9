Imports DorraLor.Web.Helpers

Namespace Base
''' <summary>
''' Untyped part of every action: the caller's customize callback (sets the client's end point,
''' keys, user agent and user info, and the secret key), the secret key that signs the request,
''' and the web client, which the typed ActionBase(Of ...) creates.
''' </summary>
Public MustInherit Class ActionBase

    Protected Sub New(SubCustomize As Action(Of ActionBase))
        Me.SubCustomize = SubCustomize
    End Sub

    ''' <summary>
    ''' Raised when an action starts (True) and ends (False) its web request.
    ''' </summary>
    Public Shared Event WebActivity(sender As Object, IsActive As Boolean)

    ''' <summary>
    ''' The caller's callback, run first by DoActionAsync.
    ''' </summary>
    Protected ReadOnly SubCustomize As Action(Of ActionBase)

    ''' <summary>
    ''' Key the request is signed with.
    ''' </summary>
    Public Property SecretKey As String

    Public Property ApiHelperClient As ApiHelperClient

    Protected Sub OnWebActivity(IsActive As Boolean)
        RaiseEvent WebActivity(Me, IsActive)
    End Sub

End Class
End Namespace
