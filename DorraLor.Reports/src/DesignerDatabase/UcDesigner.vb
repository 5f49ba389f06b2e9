' Sets up the designer's status labels when the control is used at runtime: the handle-creating
' handler wraps the load and save labels in a DataBaseAccessHelper kept in LoadSaveChecker, and
' the loading handler writes the session's connection text into lblConnection.
Imports System.ComponentModel
Imports DorraLor.Dx.Controls.Base
Imports DorraLor.Extensions
Imports DorraLor.Reports.DesignerDatabase
Imports DevExpress.XtraBars
Imports DorraLor.Helpers
Imports DorraLor.Dx.Helpers

Namespace DesignerDatabase
Public Class UcDesigner

    ''' <summary>
    ''' Filled in by InitLoadSaveLabel during the HandleCreatingFirstRuntime handler.
    ''' </summary>
    Friend Property LoadSaveChecker As DataBaseAccessHelper

#Region "MyForm"
    Friend ReadOnly Property MyForm() As fReportDesignerDatabase
        Get
            Return ExtensionsControl.FindFormOfT(Of fReportDesignerDatabase)(Me)
        End Get
    End Property
#End Region

    Private Sub ucDesigner_HandleCreatingFirstRuntime(Sender As Object,
                                                   e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitLoadSaveLabel()
    End Sub
    Private Sub ucDesigner_LoadingFirstRuntime(Sender As Object,
                                              e As EventArgs) Handles Me.LoadingFirstRuntime
        SetTextConn()
    End Sub

    Private Sub InitLoadSaveLabel()
        lblLoad.Width = 20
        lblSave.Width = 20
        Dim LoadItem As New DataBaseAccessItemBarStaticItem(lblLoad)
        Dim SaveItem As New DataBaseAccessItemBarStaticItem(lblSave)
        ' One helper receives both label wrappers, and its third argument is an empty array.
        LoadSaveChecker = New DataBaseAccessHelper(LoadItem, SaveItem, New String() {})
    End Sub

    Private Sub SetTextConn()
        ' If the session has no Connection, the ?. operator yields Nothing, so the caption is set
        ' to Nothing.
        lblConnection.Caption = FktSession.GetSessionReports.Connection?.Hole_Text_ConnAnzeige("keine Verbindung")
    End Sub
End Class
End Namespace
