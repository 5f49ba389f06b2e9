' Obtains the XPO session used for stored reports by raising a global session request for the
' tbReports type, and throws an RsException when no session comes back.
Imports DorraLor.Extensions

Friend Class FktSession

    Public Shared Function GetSessionReports() As DevExpress.Xpo.Session
        Dim e = DorraLor.Xpo.GlobalEvents.OnNeedSessionForType(Nothing, GetType(Xpo.Daten.tbReports), "Reportdesigner")
        If e.Session Is Nothing Then
            Dim s = "Session für Reports nicht gefunden."
            ThRef(s, "Session setzen in 'DorraLor.Xpo.GlobalEvents.OnNeedSessionForType' für Type='tbReports'", ", ")
            Throw New Ex.RsException(s,,)
        End If
        Return e.Session
    End Function


End Class
