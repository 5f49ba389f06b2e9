' Obtains the XPO session for report storage by asking DorraLor.Xpo.GlobalEvents for a session for
' tbReports. If no handler supplies one, it throws an RsException that says where to set it.
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Imports DevExpress.Xpo

Friend Class FktSession
	Public Shared Function GetSessionReports() As Session
		' Sender is Nothing, and "Reportdesigner" is passed as the context string for the request.
		Dim e = DorraLor.Xpo.GlobalEvents.OnNeedSessionForType(Nothing, GetType(DorraLor.Xpo.Daten.tbReports), "Reportdesigner")
		If e.Session Is Nothing Then
			Dim sMsg = "Session für Reports nicht gefunden."
			sMsg.ThRef("Session setzen in 'DorraLor.Xpo.GlobalEvents.OnNeedSessionForType' für Type='tbReports'", ", ")
			Throw New RsException(sMsg)
		End If
		Return e.Session
	End Function

End Class
