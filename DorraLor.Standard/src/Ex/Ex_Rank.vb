Namespace Ex

''' <summary>
''' Puts the German not-found text with the quoted filename and Info into a two-line array for the
''' base overload that takes a sequence of strings, and sets ShowDetails to No.
''' </summary>
Public Class FileNotFoundException
  Inherits RsException
  Public Sub New(ByVal Filename As String, ByVal Info As String)
    Me.New(Filename, Info, Nothing)
  End Sub
  Public Sub New(ByVal Filename As String, ByVal Info As String, ByVal InnerEx As Exception)
    MyBase.New({$"Datei nicht gefunden{vbNewLine}'{Filename}'", Info},
               Typ.Error, ShowDetails.No, InnerEx)

  End Sub
End Class
Public Class DataNotFoundException
  Inherits RsException

  ''' <summary>
  ''' Keys and values are paired by index, so Data_Values must be at least as long as Data_Keys. A
  ''' Nothing key or a key that appears twice makes Exception.Data.Add throw ArgumentException.
  ''' </summary>
  Public Sub New(ByVal Was As String, ByVal Data_Keys() As String, ByVal Data_Values() As Object)
    Me.New(Was)
    For i As Integer = 0 To Data_Keys.Count - 1
      Me.Data.Add(Data_Keys(i), Data_Values(i))
    Next
  End Sub
  Public Sub New(ByVal Was As String, ByVal Data As IDictionary)
    Me.New(Was)
    For i As Integer = 0 To Data.Count - 1
      Dim Key = Data.Keys(i)
      Me.Data.Add(Key, Data(Key))
    Next
  End Sub

  Public Sub New(ByVal Was As String)
    MyBase.new($"Daten nicht gefunden für {Was}", Typ.Error, ShowDetails.No)
  End Sub
End Class
Public Class DataNotFound1RowException
  Inherits RsException
  Public Sub New(ByVal Was As String, Count As Integer)
    MyBase.new($"Nicht genau 1 Row gefunden für {Was} ({Count}<>1).", Typ.Error, ShowDetails.No)
  End Sub
End Class
Public Class NotSupportedException
  Inherits RsException
  Public Sub New(ByVal Was As String, Optional ByVal Mask As String = "{Was} wird nicht unterstützt.")
    ' The placeholder is replaced case-sensitively, so only "{Was}" is matched. For example, Was
    ' "Export" with the default mask gives "Export wird nicht unterstützt.".
    MyBase.New(Mask.Replace("{Was}", Was), Typ.Error, ShowDetails.No)
  End Sub
End Class
Public Class NoConnectionException
  Inherits RsException

  Public Sub New(ByVal Connectionstring As String, ByVal Info As String)
    Me.New(Connectionstring)
    ' Runs after Me.New has built the base message. It appends Info on a new line through the
    ' Protected Friend Message setter of RsException.
    Message &= $"{vbNewLine}{Info}"
  End Sub

  Public ReadOnly Property Connectionstring As String = ""
  Public Sub New(ByVal Connectionstring As String)
    MyBase.New($"Keine Verbindung zu '{Connectionstring}'", Typ.Error, ShowDetails.No)
    ' Stores the raw connection string separately, so callers can read it without parsing the
    ' message text.
    Me.Connectionstring = Connectionstring
  End Sub

End Class
End Namespace
