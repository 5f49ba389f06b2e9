Imports DevExpress.Xpo

Namespace XpoWinFormFw
''' <summary>
''' Events of the Xpo WinForms controls that any part of the program may handle.
''' </summary>
Public Class GlobalEvents

    Public Class ReloadingXpCollectionEventArgs
        Inherits EventArgs
        Public ReadOnly Property XpCollection As XPBaseCollection
        Public Sub New(XpCollection As XPBaseCollection)
            Me.XpCollection = XpCollection
        End Sub
    End Class

    ''' <summary>
    ''' Raised just before a grid's collection is reloaded from the database.
    ''' </summary>
    Public Shared Event ReloadingXpCollection As EventHandler(Of ReloadingXpCollectionEventArgs)
    Public Shared Sub OnReloadingXpCollection(Sender As Object, XpCollection As XPBaseCollection)
        RaiseEvent ReloadingXpCollection(Sender, New ReloadingXpCollectionEventArgs(XpCollection))
    End Sub

End Class
End Namespace
