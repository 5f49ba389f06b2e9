Imports System.IO
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Daten
Imports DorraLor.Xpo.Helpers
Imports DorraLor.Xpo.Model

''' <summary>
''' The program's SQLite database. It holds tbConnections; on first start the row for the key Data
''' is written, pointing at the same file, and the program's tables come through that connection.
''' </summary>
Public Class ProgramDatabase

    Public Shared ReadOnly DataKey As String = DorraLor.En.TypConnectionStandards.Data.ToString

    ''' <summary>
    ''' The connections the program opens: only Data.
    ''' </summary>
    Public Class ProgramConnections
        Inherits XpoModelConnections
        Public Sub New()
            MyBase.New({DataKey})
        End Sub
    End Class

    Public ReadOnly Property ConnectionString As String

    ''' <summary>
    ''' The folder of the database file; the program's other files are kept there too.
    ''' </summary>
    Public ReadOnly Property Folder As String
    Public ReadOnly Property Connections As ProgramConnections

    Public Sub New(Filename As String)
        If Not File.Exists(Filename) Then
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(Filename)))
            File.WriteAllBytes(Filename, {})
        End If
        ConnectionString = $"XpoProvider=SQLite;Data Source={Filename}"
        Folder = Path.GetDirectoryName(Path.GetFullPath(Filename))
        Using Uow = FktDataLayer.GetUnitOfWork(ConnectionString, AutoCreateOption.DatabaseAndSchema)
            If Uow.FindObject(Of tbConnections)(CriteriaOperator.Parse("ConnectionKey = ?", DataKey)) Is Nothing Then
                Dim Row As New tbConnections(Uow) With {.ConnectionKey = DataKey, .ShortInfo = "Daten des Programms", .ConnectionString = ConnectionString}
                Uow.CommitChanges()
            End If
        End Using
        Connections = New GetModelHelper(Me, AutoCreateOption.DatabaseAndSchema).GetModelFromConnectionString(Of ProgramConnections)(ConnectionString)
    End Sub

    ''' <summary>
    ''' The session of the program's data.
    ''' </summary>
    Public ReadOnly Property Session As Session
        Get
            Return Connections(DataKey).DefaultSession
        End Get
    End Property

    Public Shared Function DefaultFilename() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PriviNix", "PriviNix.sqlite")
    End Function

End Class
