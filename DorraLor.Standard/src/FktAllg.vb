''' <summary>
''' Runs delegates inside a catch-all, reports each caught exception through
''' GlobalEvents.OnException together with the given sender, and hands the exception back instead of
''' rethrowing it. The variants differ only in how they report the outcome: as an exception that is
''' Nothing on success, as a Boolean with an optional ByRef exception, or as a TryResult holding
''' either the function result or the exception. GetExNotShowDetail builds a plain Exception that
''' carries a "DoNotShowDetail" marker key in Data.
''' </summary>
Public Class FktAllg

  Public Shared Function GetExNotShowDetail(ByVal Message As String) As Exception
    GetExNotShowDetail = New Exception(Message)
    ' Only the presence of the key matters, because its value is Nothing.
    GetExNotShowDetail.Data.Add("DoNotShowDetail", Nothing)
  End Function
  Public Shared Function TrySub(Sender As Object, Action As Action) As Exception
    Try
      Action()
      Return Nothing
    Catch ex As Exception
      Dim e As New GlobalEvents.ExceptionEventArgs(ex)
      GlobalEvents.OnException(Sender, e)
      Return ex
    End Try
  End Function
  Public Shared Function TrySub1(Sender As Object, Action As Action(Of Object), obj As Object) As Exception
    Try
      Action(obj)
      Return Nothing
    Catch ex As Exception
      Dim e As New GlobalEvents.ExceptionEventArgs(ex)
      GlobalEvents.OnException(Sender, e)
      Return ex
    End Try
  End Function
  ''' <summary>
  ''' A call with only Sender and Action binds to the Exception-returning overload, which has no
  ''' optional parameters. On success the ByRef Exception is not touched, so it keeps whatever value
  ''' the caller passed in.
  ''' </summary>
  Public Shared Function TrySub(Sender As Object, Action As Action, Optional ByRef Exception As Exception = Nothing) As Boolean
    Try
      Action()
      Return True
    Catch ex As Exception
      Dim e As New GlobalEvents.ExceptionEventArgs(ex)
      GlobalEvents.OnException(Sender, e)
      Exception = ex
      Return False
    End Try
  End Function
  Public Shared Function TrySub(Sender As Object, Action As Action(Of Object), obj As Object, Optional ByRef Exception As Exception = Nothing) As Boolean
    Try
      Action(obj)
      Return True
    Catch ex As Exception
      Dim e As New GlobalEvents.ExceptionEventArgs(ex)
      GlobalEvents.OnException(Sender, e)
      Exception = ex
      Return False
    End Try
  End Function
  ''' <summary>
  ''' On failure FunctionResult keeps the default of tRes, such as Nothing or 0. Check Exception to
  ''' tell a failure from a result that is legitimately default.
  ''' </summary>
  Public Shared Function TryFunc(Of tRes)(Sender As Object, Func As Func(Of tRes)) As TryResult(Of tRes)
    Dim Res As New TryResult(Of tRes)
    Try
      Res.FunctionResult = Func()
    Catch ex As Exception
      Dim e As New GlobalEvents.ExceptionEventArgs(ex)
      GlobalEvents.OnException(Sender, e)
      Res.Exception = ex
    End Try
    Return Res
  End Function
  Public Shared Function TryFunc(Of tRes)(Sender As Object, Func As Func(Of Object(), tRes),
                                          Parameter As Object()) As TryResult(Of tRes)
    Dim Res As New TryResult(Of tRes)
    Try
      Res.FunctionResult = Func(Parameter)
    Catch ex As Exception
      Dim e As New GlobalEvents.ExceptionEventArgs(ex)
      GlobalEvents.OnException(Sender, e)
      Res.Exception = ex
    End Try
    Return Res
  End Function
  ''' <summary>
  ''' Exactly one of the two properties is meaningful. Exception is Nothing whenever FunctionResult
  ''' was assigned.
  ''' </summary>
  Public Class TryResult(Of tRes)
    Public Property Exception As Exception
    Public Property FunctionResult As tRes
  End Class

End Class
