' Wraps a ProgressInfo instance in EventArgs so an event can carry it.
Namespace Progress
  Public Class ProgressInfoEventArgs
    Inherits EventArgs

    Public ReadOnly Property ProgressInfo As ProgressInfo

    Public Sub New(ProgressInfo As ProgressInfo)
      _ProgressInfo = ProgressInfo
    End Sub

  End Class
End Namespace
