' Shows a read-only, single-selection grid of tbReports records so the user can pick one report
' and pass its Id back to the caller. When the handle is first created, the grid view is
' configured and bound to an XPO collection, and the row whose Id equals DatabaseReportId is
' sought. Clicking the accept button or double-clicking a row both run the same accept routine.
' That routine records the focused report's Id and closes the form, so the caller reads
' Uebernommen and DatabaseReportId afterwards.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.AutoLayoutProvider.BO
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.AutoLayoutProvider.Extensions
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.BO
Imports DorraLor.De
Imports DorraLor.Dx.Components
Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Extensions
Imports DorraLor.Dx.Forms
Imports DorraLor.Dx.mFktDx
Imports DorraLor.Extensions
Imports DorraLor.mFktDirekt
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Daten
Imports DorraLor.Xpo.En
Imports DorraLor.Xpo.Extensions
Imports DorraLor.Xpo.mFkt

Namespace Forms
Public Class fGetSubReportIdValue
    Inherits fBaseDx

    Public Sub New()

        'This call is required by the designer.
        InitializeComponent()


    End Sub


#Region "Properties"
    ''' <summary>
    ''' Hidden from designer serialization, so it is set only at runtime. The caller may set it
    ''' before showing the form to preselect a row, and reads it after the form closes.
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property DatabaseReportId As Integer?

    ''' <summary>
    ''' Becomes True only when a row was focused at the moment of accepting.
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Uebernommen As Boolean = False


#End Region

#Region "FormInfos"


    ''' <summary>
    ''' The view is configured before binding, and ForceInitialize runs before the search so the
    ''' grid has its rows when FindFirstRow looks for the Id.
    ''' </summary>
    Private Sub fGetSubReportIdValue_HandleCreatedFirstRuntime(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.HandleCreatedFirstRuntime

        InitView()
        DatenSetzen()
        Me.GrdSubReports.ForceInitialize()

        If DatabaseReportId.HasValue Then
            GvSubReports.FindFirstRow("Id", DatabaseReportId, True, -1)
        End If

    End Sub

    Private Sub InitView()

        With Me.GvSubReports

            .ViewCaption = "Cells"

            .OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True

            .Init_Allow(False, False, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None, False, False)

            .OptionsSelection.MultiSelect = False

            .OptionsView.ShowDetailButtons = False
            .OptionsDetail.EnableMasterViewMode = False

            ._Spalten_NotAllowEdit_WennReadOnly()

        End With


    End Sub


    Private Sub DatenSetzen()

        ' The session for the tbReports type comes from a global event, so the collection works in
        ' whatever session that handler supplies.
        Dim eReports = Global.DorraLor.Xpo.GlobalEvents.OnNeedSessionForType(Me, GetType(tbReports))

        Me.xpcReports.Session = eReports.Session
        Me.GrdSubReports.DataSource = Me.xpcReports

    End Sub


#End Region


    Private Sub btnUebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUebernehmen.Click

        Me.TrySub(AddressOf DoUebernehmen, True, Nothing)

    End Sub

    Private Sub GvSubReports_DoubleClickValidRow(sender As Object, e As TView.DoubleClickValidRowEventArgs) Handles GvSubReports.DoubleClickValidRow

        Me.TrySub(AddressOf DoUebernehmen, True, Nothing)

    End Sub

    Private Sub DoUebernehmen()

        ' GetFocusedRow yields Nothing when no row is focused, for example when the list is empty.
        Dim rep As tbReports = GvSubReports.GetFocusedRow

        If rep IsNot Nothing Then
            Me.Uebernommen = True
            Me.DatabaseReportId = rep.Id
        End If

        ' The form closes even without a focused row; then Uebernommen stays False and
        ' DatabaseReportId keeps its earlier value.
        Me.Close()

    End Sub


    Private Sub xpcReports_CollectionChanged(sender As Object, e As XPCollectionChangedEventArgs) Handles xpcReports.CollectionChanged

    End Sub

    Private Sub xpcReports_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles xpcReports.ListChanged

    End Sub
End Class
End Namespace
