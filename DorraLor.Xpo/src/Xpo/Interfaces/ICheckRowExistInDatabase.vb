Imports DevExpress.Xpo

Namespace Xpo.Interfaces
    ''' <summary>
    ''' A persistent class that can find the stored row matching a given object (e.g. by its natural key).
    ''' </summary>
    Public Interface ICheckRowExistInDatabase
        ''' <summary>Returns the stored row that matches Row, or Nothing.</summary>
        Function CheckRowExistInDatabase(Session As Session, Row As XPBaseObject) As XPBaseObject
    End Interface
End Namespace
