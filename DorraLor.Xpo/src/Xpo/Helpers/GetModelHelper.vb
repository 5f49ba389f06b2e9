Imports System
Imports System.Linq
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.DB.Exceptions
Imports DorraLor.Attr.Daten
Imports DorraLor.En
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.Xpo.Daten
Imports DorraLor.Xpo.Model

Namespace Xpo.Helpers
Public Class GetModelHelper
  Implements IDisposable

  Private Owner As Object
  Public Property AutoCreateOption As AutoCreateOption = AutoCreateOption.SchemaOnly
  Public Property AutoCreateOptionEveryConnection As AutoCreateOption = AutoCreateOption.None

  ''' <summary>
  ''' Zuerst DO.Datenbank einrichten aufrufen, dann so aufrufen:
  ''' <example>
  ''' <code>
  '''  Dim GH As New GetModelHelper(Owner:=Me, AutoCreateOption:=DevExpress.Xpo.DB.AutoCreateOption.SchemaAlreadyExists)
  ''' </code>
  ''' </example>
  ''' </summary>
  '''<param name="AutoCreateOption">From Singleton clsDo2</param>
  Public Sub New(Owner As Object, AutoCreateOption As AutoCreateOption)
    Me.Owner = Owner
    Me.AutoCreateOption = AutoCreateOption
  End Sub

  ''' <summary>
  ''' Prüft einen Connection-String zur Datenbank ob er Connection-String zuOeffnen geht
  ''' exception , bei Fehler oder kein doppelte oder keine tbConnections für den ConnStr
  ''' Pürft ob tbDatabaseUpdates schon angelegt ist
  ''' </summary>
  ''' <param name="ConnectionStringConnections">Die Verbindung zur Datenbank wo die bei Datenbank-Verbindung liegen
  ''' es wird eine engine mit dieser angelegt und gleich wieder geschlossen</param>
  ''' <returns>Model der Verbindungen wieder vom ConnectionStringConnections</returns>
  Public Function GetModelFromConnectionString(Of T As {XpoModelConnections, New})(ConnectionStringConnections As String) As T

    Global.DorraLor.GlobalEvents.OnSendText(Owner, "Datenverbindungen herstellen")
    ' Stays True until the connections data layer is open, so only a failure to open it gets the
    ' extra hint and hidden details; later errors are rethrown unchanged.
    Dim IsFirst As Boolean = True
    Try
      Using Dal = FktConnections.GetDataLayer(ConnectionStringConnections, Me.AutoCreateOption)
        IsFirst = False
        Return GetModelFromConnectionsDAL(Of T)(Dal)
      End Using
    Catch ex As Exception
      If IsFirst Then
        Dim sException = New Exception(ex.Message + $"{vbCrLf.X2} Prüfen Sie die Existens der Verbindung.")
        sException.SetKeyDoNotShowDetail
        Throw sException
      Else
        Throw
      End If
    End Try
  End Function

  ''' <summary>
  ''' Prüft einen Connection-String zur Datenbank ob er Connection-String zuOeffnen geht
  ''' exception , bei Fehler oder kein doppelte oder keine tbConnections für den ConnStr
  ''' Pürft ob tbDatabaseUpdates schon angelegt ist
  ''' </summary>
  ''' <param name="Dal">Die Verbindung zur Datenbank wo die bei Datenbank-Verbindung liegen
  ''' es wird eine engine mit dieser angelegt und gleich wieder geschlossen</param>
  ''' <returns>Model der Verbindungen wieder vom ConnectionStringConnections</returns>
  Public Function GetModelFromConnectionsDAL(Of T As {XpoModelConnections, New})(Dal As IDataLayer) As T

    Global.DorraLor.GlobalEvents.OnSendText(Owner, "Datenverbindungen herstellen")
    Using ses As Session = Dal.GetNewSession()
      Dim XpModelConnections As T = New T()

      Dim tbConnections_Lst As XPCollection(Of tbConnections) = New XPCollection(Of tbConnections)(ses)
      ' Only rows marked Use are considered; rows are matched to model keys ignoring case.
      tbConnections_Lst.Criteria = New BinaryOperator(NameOf(tbConnections.Use), True)
      For Each XMC In XpModelConnections.Values
        Try
          Dim EntryString As String = ""

          Dim Found = tbConnections_Lst.FindAll(Function(x) String.Equals(x.ConnectionKey, XMC.Key, StringComparison.OrdinalIgnoreCase))
          ' Exactly one usable row per key is required; none or several raise a
          ' NoConnectionException with the reason.
          Select Case Found.Count
            Case 1 'OK
              Dim dbConnectionData As tbConnections = Found(0)
              ' A row with an empty connection string is rejected as a failed connection.
              If dbConnectionData.ConnectionString = "" Then ThrowEx(XMC, EntryString)
              XMC.Tags.Add("tbConnections", dbConnectionData)

              ' The string returned by OnUsingConnectionString, not the stored row's value, is
              ' kept in the model and opened.
              With Global.DorraLor.GlobalEvents.OnUsingConnectionString(Me, dbConnectionData.ConnectionString, ModeReadSave.Read, "CheckConnection")
                XMC.ConnectionString = .ConnectionString

                ' Opening the data layer is the connection check; it is disposed right away.
                Using layer = FktDataLayer.GetDataLayer(.ConnectionString, Me.AutoCreateOptionEveryConnection, True)
                    Using dsess As New Session(Dal)
                    End Using

                End Using
              End With
            Case 0
              EntryString = "kein Datensatz für diese Verbindung vorhanden oder als 'nutzen' festgelegt"
            Case Else
              EntryString = "es gibt mehrere zu nutzende Datensätze für diese Verbindung"
          End Select
          If Found.Count <> 1 Then
            ThrowEx(XMC, EntryString)
          End If
        Catch ex As UnableToOpenDatabaseException
          ThrowEx(XMC, "")
        Catch ex As Exception
          Throw
        End Try
      Next
      ' The first failing key ends the loop, so the model is returned only when every key passed.
      Return XpModelConnections
    End Using
  End Function

  Private Sub ThrowEx(ModelConn As XpoModelConnection, EntryString As String)
    ' The connection string goes through DoMakeConnectionStringObscure before it is put into the
    ' exception.
    Dim ModelConnStr As String = FktConnectionString.DoMakeConnectionStringObscure(ModelConn.ConnectionString)
    Dim text As String = $"Die Verbindung für{vbCrLf.X2} Key = '{ModelConn.Key}' konnte nicht erstellt werden."
    text.ThRef(EntryString, ", ")
    Throw New NoConnectionException(ModelConnStr, text)
  End Sub

#Region "IDisposable"
#Region "NoOrder"

  ' Dient zur Erkennung redundanter Aufrufe.
  Private disposedValue As Boolean

  ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
  ''' <param name="disposing">The disposing.</param>
  ''' <remarks>Mit Disposing True wird vom Benutzer aus aufgerufen.<br/>
  ''' Dispose als Overrides deklarieren</remarks>
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not Me.disposedValue Then
      If disposing Then
      End If
      Me.disposedValue = True
    End If
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(disposing As Boolean) weiter oben ein.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
#End Region
#End Region

End Class
End Namespace
