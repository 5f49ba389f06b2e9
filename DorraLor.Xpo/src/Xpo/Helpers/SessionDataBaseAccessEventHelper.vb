' Forwards the object load, save and delete events of one XPO Session to the global DataBaseAccess
' event, and tags each one with the key given at construction. Each Session event has its own
' handler. The handler for the "-ing" event passes Wann.Davor and the handler for the "-ed" event
' passes Wann.Danach. All six handlers go through OnDataBaseAccess.
Imports DevExpress.Xpo
Imports DorraLor.En

Namespace Xpo.Helpers

    ''' <summary>
    ''' weil es nun kein registerObjects event in der session gibt
    ''' </summary>
    Public Class SessionDataBaseAccessEventHelper

        Private WithEvents session As Session

        Private WithEvents Key As String

        Sub New(Key As String, session As Session)
            Me.Key = Key
            ' Assigning this WithEvents field is what attaches the Handles clauses below.
            ' Assigning another session later would move every handler to that session.
            Me.session = session
        End Sub

        Private Sub OnDataBaseAccess(Wann As Wann, ModeDataBaseAction As En.ModeDataBaseAction)

            ' The last argument is Nothing, so subscribers get the key, session, timing and action
            ' but no object.
            Dim ea As New DorraLor.GlobalEvents.DataBaseAccessEventArgs(Key, session, Wann, ModeDataBaseAction, Nothing)
            DorraLor.GlobalEvents.OnDataBaseAccess(Me, ea)

        End Sub

        Private Sub session_ObjectLoading(sender As Object, e As ObjectManipulationEventArgs) Handles session.ObjectLoading
            OnDataBaseAccess(Wann.Davor, ModeDataBaseAction.Read)
        End Sub

        Private Sub session_ObjectLoaded(sender As Object, e As ObjectManipulationEventArgs) Handles session.ObjectLoaded
            OnDataBaseAccess(Wann.Danach, ModeDataBaseAction.Read)
        End Sub

        Private Sub session_ObjectSaving(sender As Object, e As ObjectManipulationEventArgs) Handles session.ObjectSaving
            OnDataBaseAccess(En.Wann.Davor, En.ModeDataBaseAction.Save)
        End Sub

        Private Sub session_ObjectSaved(sender As Object, e As ObjectManipulationEventArgs) Handles session.ObjectSaved
            OnDataBaseAccess(En.Wann.Danach, En.ModeDataBaseAction.Save)
        End Sub

        Private Sub session_ObjectDeleting(sender As Object, e As ObjectManipulationEventArgs) Handles session.ObjectDeleting
            OnDataBaseAccess(En.Wann.Davor, En.ModeDataBaseAction.Delete)
        End Sub

        Private Sub session_ObjectDeleted(sender As Object, e As ObjectManipulationEventArgs) Handles session.ObjectDeleted
            OnDataBaseAccess(En.Wann.Danach, En.ModeDataBaseAction.Delete)
        End Sub
    End Class

End Namespace
