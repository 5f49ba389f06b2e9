' Returns the database-safe user name from DorraLor.GlobalEvents.GetUsernameDbSave; Sender is
' ignored and Nothing and "sys" are always passed.
Imports System.Runtime.CompilerServices
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DorraLor.Extensions
Imports DorraLor.Xpo.Daten

Namespace Xpo
    Public Class FktAllg

        Public Shared Function GetCurrentUserNameDbSave(ByVal Sender As Object) As String
            Return DorraLor.GlobalEvents.GetUsernameDbSave(Nothing, "sys")
        End Function

    End Class 'NC
End Namespace 'NS
