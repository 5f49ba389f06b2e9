' Relays the before-print step of every active package control to shared subscribers, passing that
' control as sender, before the control's own BeforePrint handlers run.
Imports System.Runtime.ExceptionServices
Imports DevExpress.XtraReports.UI
Imports PriviNixReports.EN
Imports System.Drawing.Printing
Public Class GlobalEvents

#Region "Wird für die Kopplung zwischen Automotive-Layout und Detail nts_package benötigt"

    'Für die Packmuster
    Public Shared Event GlobalBeforePrint As EventHandler(Of PrintEventArgs)

    Friend Shared Sub OnGlobalBeforePrint(Sender As XRControl, e As PrintEventArgs)
        RaiseEvent GlobalBeforePrint(Sender, e)
    End Sub


#End Region


End Class
