' Runs a DbCommand in one of three modes and builds a text summary of a command and its
' parameters. ExecuteWithEvents opens the connection if needed, then raises a global DbAction
' event before and after execution, so listeners see every command run through it.
Imports System.Data.Common
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DorraLor.En
Imports DorraLor.En.Subs
Imports DorraLor.Helpers.Db

Namespace Extensions
Public Module ExtensionsDbCommand
  <Extension>
  Public Function ExecuteWithEvents(ByVal CMD As DbCommand, Optional ByVal TypDbCommandExecute As TypDbCommandExecute = TypDbCommandExecute.NonQuery) As CommandResult
    ' Any command text beginning with "ins", in any case, is treated as an insert.
    Dim SucheNeueId As Boolean = CMD.CommandText.StartsWith("ins", StringComparison.OrdinalIgnoreCase)
    OpenIfNot(CMD.Connection)
    Dim CommandResult As New CommandResult
    GlobalEvents.OnDbAction(Nothing, New GlobalEvents.DbActionEventArgs(CMD, Wann.Before))
    Try
      Select Case TypDbCommandExecute
        Case TypDbCommandExecute.NonQuery
          CommandResult.Affected = CMD.ExecuteNonQuery()
          ' The new id is read only when exactly one row changed, on the command's own connection
          ' and transaction.
          If SucheNeueId AndAlso CommandResult.Affected = 1 Then CommandResult.NewIdIntOnInsert = ExtensionsDbConnection.GetLastAutoID(CMD.Connection, CMD.Transaction)
        Case TypDbCommandExecute.Scalar : CommandResult.ResultScalar = CMD.ExecuteScalar()
        ' The reader is returned open.
        Case TypDbCommandExecute.Reader : CommandResult.ResultReader = CMD.ExecuteReader()
      End Select
      Return CommandResult
    Catch ex As Exception
      Throw
    Finally
      ' In Finally, so the After event fires even when execution throws. The Before event is
      ' raised outside Try, so an exception there raises no After event.
      GlobalEvents.OnDbAction(Nothing, New GlobalEvents.DbActionEventArgs(CMD, Wann.After))
    End Try
  End Function

  <Extension>
  Public Function GetTextInfos(ByVal CMD As DbCommand) As String
    ' A missing command gives the text "Nothing" instead of an exception.
    If CMD Is Nothing Then Return "Nothing"
    Dim Result As String = CMD.CommandText
    Result.ThRef(String.Format("Parameters = {0}", CMD.Parameters.Count), ", ")
    For Each DbParameter As DbParameter In CMD.Parameters
      Result.ThRef(DbParameter.GetTextInfos, ", ")
    Next
    Return Result
  End Function

End Module
End Namespace
