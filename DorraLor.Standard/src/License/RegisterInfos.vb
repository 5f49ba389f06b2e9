' Holds registration and ticket data as two serializable classes. Every property keeps its value
' in a private backing field. Each setter passes that field, the new value and the property's name
' as a literal string to the inherited SetValue. Each property also carries its own FlagInt
' number.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Attributes
Imports DorraLor.Helpers

Namespace License
<Serializable>
Public Class RegisterInfo : Inherits PropertyChangedBase
    Private _FileName As String
    Private _UrlBaseApi As String
    Private _ProductInformation As String
    Private _ProductNumber As Integer

    <FlagInt(33267)> Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(value As String)
            ' The name literal must match the property name exactly. If the property is renamed
            ' and this string is not, SetValue gets a name that no longer exists.
            SetValue(Of String)(_FileName, value, "FileName")
        End Set
    End Property

    <FlagInt(33268)> Public Property UrlBaseApi As String
        Get
            Return _UrlBaseApi
        End Get
        Set(value As String)
            SetValue(Of String)(_UrlBaseApi, value, "UrlBaseApi")
        End Set
    End Property

    <FlagInt(33269)> Public Property ProductInformation As String
        Get
            Return _ProductInformation
        End Get
        Set(value As String)
            SetValue(Of String)(_ProductInformation, value, "ProductInformation")
        End Set
    End Property

    <FlagInt(33270)> Public Property ProductNumber As Integer
        Get
            Return _ProductNumber
        End Get
        Set(value As Integer)
            SetValue(Of Integer)(_ProductNumber, value, "ProductNumber")
        End Set
    End Property
End Class

''' <summary>
''' Holds the two values needed to unlock: a ticket number and its unlock key.
''' </summary>
<Serializable>
Public Class TicketInfo : Inherits PropertyChangedBase
    Private _TicketNumber As String
    Private _UnlockKey As String

    ''' <summary>
    ''' The DataAnnotations Display name is the label that annotation-aware UIs show instead of the
    ''' property name.
    ''' </summary>
    <FlagInt(34215), Display(Name:="Ticketnummer")> Public Property TicketNumber As String
        Get
            Return _TicketNumber
        End Get
        Set(value As String)
            SetValue(Of String)(_TicketNumber, value, "TicketNumber")
        End Set
    End Property

    <FlagInt(34216), Display(Name:="Freischaltcode")> Public Property UnlockKey As String
        Get
            Return _UnlockKey
        End Get
        Set(value As String)
            SetValue(Of String)(_UnlockKey, value, "UnlockKey")
        End Set
    End Property
End Class
End Namespace
