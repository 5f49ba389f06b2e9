' Runs a caller's action under a wait cursor and returns any exception it throws instead of
' letting it propagate. The TrySub variants differ only in how many arguments they pass to the
' action. Each saves the owner control's cursor through GetCursorAnsSetWait and restores it in a
' Finally through SetCursor. When MitMsgWennEx is set, a caught exception goes to DoShowEx. There
' the global exception hook, and then the optional SubhowingException callback, can suppress the
' dialog before FktMsg.MsgEx shows it.
Imports DorraLor.Ex
Imports System.Windows.Forms

Public Class FktTry

#Region "FktTry"
	''' <summary>
	''' Passed to the caller's callback before any dialog appears. Setting Cancel to True stops
	''' DoShowEx from calling FktMsg.MsgEx.
	''' </summary>
	Public Class cShowingException
		Public Property Cancel As Boolean = False
		Private mException As Exception
		Public ReadOnly Property Exception As Exception
			Get
				Return mException
			End Get
		End Property
		Public Sub New(ByVal Exception As Exception)
			Me.mException = Exception
		End Sub
	End Class
	Public Delegate Sub SubhowingException(ByVal Args As cShowingException)

	''' <summary>
	''' Order matters: a Handled result from GlobalEvents.OnException stops everything, including
	''' the callback. Only after that does the callback get its turn.
	''' </summary>
	Private Shared Sub DoShowEx(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Ex As System.Exception, ByVal SubhowingException As SubhowingException)
		Dim args = GlobalEvents.OnException(Owner, Ex)
		If args.Handled Then Return
		If SubhowingException IsNot Nothing Then
			Dim Args0 = New cShowingException(Ex)
			SubhowingException.Invoke(Args0)
			If Args0.Cancel Then Return
		End If
		FktMsg.MsgEx(Owner, Ex)
	End Sub

	''' <summary>
	''' Returns the owner's previous cursor so SetCursor can put it back. An owner that is Nothing
	''' or not a Control gets Nothing back, and no cursor is touched.
	''' </summary>
	Public Shared Function GetCursorAnsSetWait(ByVal Owner As System.Windows.Forms.IWin32Window) As Windows.Forms.Cursor
		Dim owner0 = TryCast(Owner, Control)
		If (owner0 Is Nothing) Then Return Nothing
		Dim Cur = owner0.Cursor
		owner0.Cursor = Cursors.WaitCursor
		Return Cur
	End Function

	Public Shared Sub SetCursor(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Cursor As Windows.Forms.Cursor)
		Dim owner0 = TryCast(Owner, Control)
		If (owner0 Is Nothing) Then Exit Sub
		owner0.Cursor = Cursor
	End Sub

	Public Shared Function TrySub(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Action As Action, Optional ByVal MitMsgWennEx As Boolean = True, Optional ByVal SubhowingException As SubhowingException = Nothing) As System.Exception
		Dim Ex As System.Exception = Nothing
		Dim Cursor = GetCursorAnsSetWait(Owner)
		Try
			Try
				' A Nothing Action also throws here, and it is caught and reported like any other
				' exception.
				Action.Invoke
			Catch ex0 As System.Exception
				Ex = ex0
				' The dialog appears while the wait cursor is still set, because the Finally that
				' restores the cursor runs after this Catch.
				If MitMsgWennEx Then DoShowEx(Owner, Ex, SubhowingException)
			End Try
		Finally
			SetCursor(Owner, Cursor)
		End Try
		' Nothing means the action completed. Otherwise this is the caught exception, whether or
		' not it was shown.
		Return Ex
	End Function

	Public Shared Function TrySub1(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Action As Action(Of Object), ByVal OB As Object, Optional ByVal MitMsgWennEx As Boolean = True, Optional ByVal SubhowingException As SubhowingException = Nothing) As System.Exception
		Dim Ex As System.Exception = Nothing
		Dim Cursor = GetCursorAnsSetWait(Owner)
		Try
			Try
				Action.Invoke(OB)
			Catch ex0 As System.Exception
				Ex = ex0
				If MitMsgWennEx Then DoShowEx(Owner, Ex, SubhowingException)
			End Try
		Finally
			SetCursor(Owner, Cursor)
		End Try
		Return Ex
	End Function

	Public Shared Function TrySub1(Of T)(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Action As Action(Of T), ByVal OB As T, Optional ByVal MitMsgWennEx As Boolean = True, Optional ByVal SubhowingException As SubhowingException = Nothing) As System.Exception
		Dim Ex As System.Exception = Nothing
		Dim Cursor = GetCursorAnsSetWait(Owner)
		Try
			Try
				Action.Invoke(OB)
			Catch ex0 As System.Exception
				Ex = ex0
				If MitMsgWennEx Then DoShowEx(Owner, Ex, SubhowingException)
			End Try
		Finally
			SetCursor(Owner, Cursor)
		End Try
		Return Ex
	End Function

	Public Shared Function TrySub2(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Action As Action(Of Object, Object), ByVal OB1 As Object, ByVal OB2 As Object, Optional ByVal MitMsgWennEx As Boolean = True, Optional ByVal SubhowingException As SubhowingException = Nothing) As System.Exception
		Dim Ex As System.Exception = Nothing
		Dim Cursor = GetCursorAnsSetWait(Owner)
		Try
			Try
				Action.Invoke(OB1, OB2)
			Catch ex0 As System.Exception
				Ex = ex0
				If MitMsgWennEx Then DoShowEx(Owner, Ex, SubhowingException)
			End Try
		Finally
			SetCursor(Owner, Cursor)
		End Try
		Return Ex
	End Function

	Public Shared Function TrySub_n(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Action As Action(Of Object()), ByVal OB() As Object, Optional ByVal MitMsgWennEx As Boolean = True, Optional ByVal SubhowingException As SubhowingException = Nothing) As System.Exception
		Dim Ex As System.Exception = Nothing
		Dim Cursor = GetCursorAnsSetWait(Owner)
		Try
			Try
				' The whole array reaches the action as one argument and is not spread into
				' separate parameters.
				Action.Invoke(OB)
			Catch ex0 As System.Exception
				Ex = ex0
				If MitMsgWennEx Then DoShowEx(Owner, Ex, SubhowingException)
			End Try
		Finally
			SetCursor(Owner, Cursor)
		End Try
		Return Ex
	End Function
#End Region

End Class
