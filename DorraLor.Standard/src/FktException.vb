Imports System.Reflection

Public Class FktException

  Public Shared Function GetAll_EX_Messages(ByVal EX As Exception, ByVal NurMessages As Boolean) As String
    ' Nothing gives the fixed text "No Message", never an empty string.
    If EX Is Nothing Then Return "No Message"
    Return Hole_ExText_ALL(EX, "", NurMessages)
  End Function

  'Helper, um alle Inner-Exeptions anzuzeigen. (Reflexion!)
  Private Shared Function Hole_ExText_ALL(ByVal EX As Exception, ByVal Einzug As String, NurMessages As Boolean) As String
    If EX Is Nothing Then Return String.Empty

    Dim Ausgabe = EX.Message
    Dim t = GetType(Exception)
    Ausgabe.ThRef(HoleTextData(EX.Data), vbCrLf)
    ' Every public property typed Exception or a subtype is followed, not only InnerException.
    ' Collection properties such as AggregateException.InnerExceptions are not followed.
    Dim properties = EX.GetType().GetProperties()
    For Each pInfo In properties
      If t.IsAssignableFrom(pInfo.PropertyType) Then
        Dim value = pInfo.GetValue(EX, Nothing)
        If (value IsNot Nothing) Then
          Dim InnerEx = CType(value, Exception)
          Dim x = Hole_ExText_ALL(InnerEx, Einzug & "  ", NurMessages)
          Ausgabe.ThRef(x, vbCrLf)
        End If
      End If
    Next

    ' Stack trace, source and target site are added at every nesting level, after the inner texts.
    If Not NurMessages Then
      If EX.StackTrace <> "" Then
        Ausgabe &= vbCrLf & "StackTrace" & vbCrLf & EX.StackTrace
      End If
      If EX.Source <> "" Then
        Ausgabe &= vbCrLf & "Source: " & EX.Source
      End If
      If EX.TargetSite IsNot Nothing Then
        Ausgabe &= vbCrLf & "TargetSite: " & vbCrLf & EX.TargetSite.Name
      End If
    End If
    Return Ausgabe
  End Function

  Private Shared Function HoleTextData(Data As IDictionary) As String
    Dim Ausgabe = String.Empty
    If Data IsNot Nothing Then
      Dim enumerator = Data.GetEnumerator()
      While enumerator.MoveNext
        Dim entry As DictionaryEntry = CType(enumerator.Current, DictionaryEntry)
        Select Case True
          ' Entries with this key are left out of the text.
          Case entry.Key?.ToString() = "DoNotShowDetail"

          Case Else
            Ausgabe.ThRef(Extensions.ExtensionsObject.ToStringOb(entry.Key, "Nothing") & "=" & Extensions.ExtensionsObject.ToStringOb(entry.Value, "Nothing"), vbCrLf)
        End Select
      End While
    End If
    ' The "Data" heading appears only when at least one entry was written.
    If Ausgabe <> "" Then Ausgabe = "Data" & vbCrLf & Ausgabe
    Return Ausgabe
  End Function


  ''' <summary>
  ''' Stellt die Message der Ex ein.
  ''' </summary>
  ''' <param name="EX">Die Exeption</param>
  ''' <param name="Messages">Neue Message als StringArray.</param>
  Public Shared Sub SetExMessage(ByVal EX As Exception, Messages As String())
    Dim s = Messages.ToText(vbCrLf, False)
    SetExMessage(EX, s)
  End Sub

  ''' <summary>
  ''' Stellt die Message der Ex ein.
  ''' </summary>
  ''' <param name="EX">Die Exeption</param>
  ''' <param name="Message">Neue Message als String.</param>
  Public Shared Sub SetExMessage(ByVal EX As Exception, Message As String)
    Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
    ' This relies on the private field "_message" of System.Exception, and GetField returns
    ' Nothing if the runtime lacks it. A subclass that overrides Message does not show the new
    ' text.
    Dim field = GetType(Exception).GetField("_message", flags)
    field.SetValue(EX, Message)
  End Sub

  ''' <summary>
  ''' Hinzufügen von Nachrichten an bestehende Message.
  ''' </summary>
  ''' <param name="EX">Die Ex, in der die Nachricht angehängt werden muss.</param>
  ''' <param name="Message">Text, der nach neuer Zeile angehängt werden muss.</param>
  Public Shared Sub AppendExMessage(ByVal EX As Exception, Message As String)
    AppendExMessage(EX, New String() {Message})
  End Sub
  ''' <summary>
  ''' Hinzufügen von Nachrichten an bestehende Message.
  ''' </summary>
  ''' <param name="EX">Die Ex, in der die Nachricht angehängt werden muss.</param>
  ''' <param name="Messages">Mehrere Text, von denen jeder nach neuer Zeile angehängt werden muss.</param>
  Public Shared Sub AppendExMessage(ByVal EX As Exception, Messages As String())
    Dim textMessages = Messages.ToText(vbCrLf, False)
    ' The result is the old message, a line break, then each new message on its own line.
    SetExMessage(EX, EX.Message & vbCrLf & textMessages)
  End Sub
  ''' <summary>
  ''' Insert message an die erste Stelle
  ''' </summary>
  ''' <param name="EX">Die Ex, in der die Nachricht angehängt werden muss.</param>
  ''' <param name="Message">Text, der vor bestehende Message eingefügt muss. Am Ende eine neue Zeile.</param>
  Public Shared Sub InsertExMessage(ByVal EX As Exception, Message As String)
    InsertExMessages(EX, New String() {Message})
  End Sub

  ''' <summary>
  ''' Insert message an die erste Stelle
  ''' </summary>
  ''' <param name="EX">Die Ex, in der die Nachricht angehängt werden muss.</param>
  ''' <param name="Messages">Mehrere Text, die vor bestehende Message eingefügt musste. Am Ende von jedem Text - eine neue Zeile.</param>
  Public Shared Sub InsertExMessages(ByVal EX As Exception, Messages As String())
    Dim textMessages = Messages.ToText(vbCrLf, False)
    ' The new messages come first, each on its own line, followed by the old message.
    SetExMessage(EX, textMessages & vbCrLf & EX.Message)
  End Sub

  Public Shared Function GetEx(Msg As String, DataKey As String, DataValue As Object) As Exception
    Return GetEx(Msg, {DataKey}, {DataValue})
  End Function

  Public Shared Function GetEx(Msg As String, DataKeys As String(), DataValues As Object()) As Exception
    Dim tmp = New Exception(Msg)
    ' Keys and values pair by index, so DataValues must be at least as long as DataKeys. A
    ' repeated key makes Data.Add throw ArgumentException.
    For i = 0 To DataKeys.Count - 1
      tmp.Data.Add(DataKeys(i), DataValues(i))
    Next
    Return tmp
  End Function

  Public Shared Function GetExNotShowDetail(Message As String) As Exception
    Return FktAllg.GetExNotShowDetail(Message)
  End Function

End Class
