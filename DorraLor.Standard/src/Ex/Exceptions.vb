Imports System.Runtime.CompilerServices
Imports DorraLor.Lists
Imports DorraLor.Extensions.ExtensionsStringBuild
Imports DorraLor.Extensions
Namespace Ex


''' <summary>
''' Adds a severity (Typ) and a ShowDetails flag to a normal Exception. The ShowDetails initializer
''' of Yes applies to every overload that does not set it explicitly.
''' </summary>
Public Class RsException : Inherits Exception
  Public Property Typ As Typ = Typ.Error
  Public Property ShowDetails As ShowDetails = ShowDetails.Yes

  Public Sub New(ByVal Message As String)
    Me.New(Message, Typ.Error)
  End Sub

  Public Sub New(ByVal Message As String, ByVal Typ As Typ)
    MyBase.New(Message)
    Me.Typ = Typ
  End Sub
  Public Sub New(ByVal Message As String, ByVal Typ As Typ, ByVal InnerEx As Exception)
    MyBase.New(Message, InnerEx)
    Me.Typ = Typ
  End Sub

  ''' <summary>
  ''' A call with only a message binds to the one-argument overload rather than to this one, because
  ''' VB prefers the candidate that omits no optional parameters. Both paths end with Typ Error and
  ''' ShowDetails Yes.
  ''' </summary>
  Public Sub New(ByVal Message As String, Optional ByVal Typ As Typ = Ex.Typ.Error, Optional ByVal ShowDetails As ShowDetails = Ex.ShowDetails.Yes)
    Me.New(Message, Typ)
    Me.ShowDetails = ShowDetails
  End Sub
  Public Sub New(ByVal Message As String, ByVal Typ As Typ, ByVal ShowDetails As ShowDetails, ByVal InnerEx As Exception)
    Me.New(Message, Typ, InnerEx)
    Me.ShowDetails = ShowDetails
  End Sub
  Public Sub New(ByVal Messages As IEnumerable(Of String), ByVal Typ As Typ, ByVal ShowDetails As ShowDetails, ByVal InnerEx As Exception)
    ' The string sequence is turned into one message with vbCrLf passed to ToText as the
    ' separator. FileNotFoundException relies on this to build its two-line message.
    Me.New(Messages.ToText(vbCrLf), Typ, InnerEx)
    Me.ShowDetails = ShowDetails
  End Sub
  ''' <summary>
  ''' Overloads hides the base Message. Reading it returns the base value, and setting it goes
  ''' through FktException.SetExMessage. The setter is Protected Friend so that subclasses such as
  ''' NoConnectionException can extend the message after construction.
  ''' </summary>
  Public Overloads Property Message As String
    Get
      Return MyBase.Message
    End Get
    Protected Friend Set(value As String)
      FktException.SetExMessage(Me, value)
    End Set
  End Property

End Class

Public Class ExceptionInfo
  Inherits RsException
  ''' <summary>
  ''' Uses Typ.Info by default, and the two-argument overload always forces ShowDetails.No, whatever
  ''' Typ is passed.
  ''' </summary>
  Public Sub New(ByVal Message As String)
    Me.New(Message, Typ.Info)
  End Sub
  Public Sub New(ByVal Message As String, ByVal Typ As Typ)
    MyBase.new(Message, Typ, ShowDetails.No)
  End Sub
End Class

Public Class NoDataSelectedException
  Inherits ExceptionInfo
  Public Sub New(ByVal Was As String, Optional ByVal Message As String = "Keine Daten gewählt für '{Was}'.")
    ' The placeholder is matched ignoring case, so "{was}" is also replaced.
    ' NotSupportedException, by contrast, uses a case-sensitive replace.
    MyBase.New(Message.Rpl("{Was}", Was, StringComparison.OrdinalIgnoreCase))
  End Sub
End Class
End Namespace
