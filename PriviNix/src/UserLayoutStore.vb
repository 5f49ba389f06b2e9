Imports DevExpress.Xpo
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Xpo.Daten

''' <summary>
''' The database half of the layout store: window layouts go into tbUserLayout of the program's
''' database.
''' </summary>
Public Class UserLayoutStore
    Inherits LoadSaveDatabaseHelper

    ''' <summary>
    ''' Every override reads its Session or ConnectionString from this database, which is fixed at
    ''' construction.
    ''' </summary>
    Private ReadOnly Database As ProgramDatabase

    Public Sub New(Database As ProgramDatabase)
        Me.Database = Database
    End Sub

    ''' <summary>
    ''' Answers True for any Item, so every component is treated as having a database.
    ''' </summary>
    Public Overrides Function HasDatabase(Item As cUseComponent) As Boolean
        Return True
    End Function

    Public Overrides Function GetConnectionInfo(Item As cUseComponent) As String
        Return Database.ConnectionString
    End Function

    ''' <summary>
    ''' Item is ignored here and in the save and delete methods, so layouts are stored by Key alone:
    ''' two components with the same Key share one row.
    ''' </summary>
    Public Overrides Function LoadLayoutBlobToDb(Item As cUseComponent, Key As String) As Byte()
        Return tbUserLayout.LayoutLoad(Database.Session, Key)
    End Function

    Public Overrides Sub SaveLayoutBlobToDb(Item As cUseComponent, Key As String, Blob As Byte())
        tbUserLayout.LayoutSave(Database.Session, Key, Blob)
    End Sub

    Public Overrides Function DeleteLayoutBlobInDb(Item As cUseComponent, Key As String) As Boolean
        Return tbUserLayout.LayoutDelete(Database.Session, Key)
    End Function

End Class
