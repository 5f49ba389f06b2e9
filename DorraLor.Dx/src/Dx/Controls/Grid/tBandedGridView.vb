' A banded grid view that implements INavigation, so navigation UI can ask what the current row
' permits and can trigger adding or deleting rows. StatusChanged is raised on focus, data source
' and row update changes so that UI can refresh. Every delete path goes through a confirmation
' check in FktView. The KommtVonDeleteSelectedRows flag marks bulk deletes, so the DeleteRow
' override does not ask again for each row. The view also adds cancel notifications around
' discarding edits, a best fit that includes fixed-width columns, lazily created settings, a
' context menu helper, and a FocusedRowObjectReal property that raises its own event only when the
' focused object actually changes.
Option Strict On
Option Explicit On

Imports System.ComponentModel

Imports DevExpress.XtraGrid.Views.Base
Imports DorraLor.Dx.Controls.Grid.Helpers.ContextMenu
Imports DorraLor.Extensions
Imports DorraLor.Interfaces

Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DorraLor.Dx.Controls.Grid.Dx
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Serializing

Namespace Dx.Controls.Grid
Public Class tBandedGridView
    Inherits BandedGridView
    Implements INavigation

#Region "Navigation"
    Public Event StatusChanged As EventHandler Implements INavigation.StatusChanged
    Private ReadOnly Property INavigation_Caption As String Implements INavigation.Caption
        Get
            Return ViewCaption
        End Get
    End Property


    Public ReadOnly Property HasDataSource As Boolean Implements DorraLor.Interfaces.INavigation.HasDataSource
        Get
            Return (Not Me.DataSource Is Nothing)
        End Get
    End Property
    Public ReadOnly Property HasDataSourceCountGt0 As Boolean Implements DorraLor.Interfaces.INavigation.HasDataSourceCountGt0
        Get
            ' DataRowCount counts data rows only, so a source with rows present but all hidden by
            ' a filter reports False.
            Return HasDataSource AndAlso DataRowCount > 0
        End Get
    End Property
    Public ReadOnly Property HasValidCurrentRow As Boolean Implements DorraLor.Interfaces.INavigation.HasValidCurrentRow
        Get
            Return HasDataSource And Me.IsFocusedRowDataRow
        End Get
    End Property
    Private Function GetRealBoolean(ByVal Value As DevExpress.Utils.DefaultBoolean) As Boolean
        ' Both Default and False map to False, so navigation offers adding or deleting only when
        ' the option is explicitly True.
        Return Value = DevExpress.Utils.DefaultBoolean.[True]
    End Function
    Public ReadOnly Property CanEditCurrentRow As Boolean Implements DorraLor.Interfaces.INavigation.CanEditCurrentRow
        Get
            ' Editing needs a writable view, a data source and Editable; unlike delete and copy,
            ' it does not check the focused row.
            If Not OptionsBehavior.ReadOnly AndAlso Not Me.DataSource Is Nothing Then
                Return OptionsBehavior.Editable
            End If
            Return False
        End Get
    End Property
    Public ReadOnly Property CanDeleteCurrentRow As Boolean Implements DorraLor.Interfaces.INavigation.CanDeleteCurrentRow
        Get
            If Not OptionsBehavior.ReadOnly AndAlso Not Me.DataSource Is Nothing AndAlso GetRealBoolean(OptionsBehavior.AllowDeleteRows) Then
                Return Me.IsFocusedRowDataRow
            End If
            Return False
        End Get
    End Property
    Public ReadOnly Property CanAddNewRow As Boolean Implements DorraLor.Interfaces.INavigation.CanAddNewRow
        Get
            If Not OptionsBehavior.ReadOnly AndAlso Not Me.DataSource Is Nothing Then
                Return GetRealBoolean(OptionsBehavior.AllowAddRows)
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property CanCopyCurrentRow As Boolean Implements DorraLor.Interfaces.INavigation.CanCopyCurrentRow
        Get
            ' Copy is gated by AllowAddRows like adding, and it also needs a focused data row to
            ' copy from.
            If Not OptionsBehavior.ReadOnly AndAlso Not Me.DataSource Is Nothing AndAlso GetRealBoolean(OptionsBehavior.AllowAddRows) Then
                Return Me.IsFocusedRowDataRow
            End If
            Return False
        End Get
    End Property
    Public Sub AddNew() Implements DorraLor.Interfaces.INavigation.AddNew
        Me.AddNewRow()
    End Sub
    Public Sub DeleteCurrentItem() Implements DorraLor.Interfaces.INavigation.DeleteCurrentItem
        ' With more than one selected row, the whole selection goes through DeleteSelectedRows and
        ' its single confirmation; otherwise only the focused row is deleted.
        If Me.SelectedRowsCount > 1 Then
            Me.DeleteSelectedRows()
        Else
            Me.DeleteFocusedRow()
        End If
    End Sub
    Public Event DeletingAllRows As CancelEventHandler
    Public Sub DeleteAllItems() Implements INavigation.DeleteAllItems
        Dim e As New CancelEventArgs
        ' Subscribers can cancel before any confirmation is shown.
        RaiseEvent DeletingAllRows(Me, e)
        If e.Cancel Then Return
        If FktView.DoCheckSicherheitsabfrage(Me, Me._SettingsTRS.Sicherheitsabfrage, En.RowUmfangView.All) = False Then
            Exit Sub
        End If

        ' This flag stops the DeleteRow override from asking again for each row, and Finally
        ' clears it even if a deletion throws.
        KommtVonDeleteSelectedRows = True
        Try

            ' Runs from the last handle down, so removing a row does not shift handles still to be
            ' visited; with 3 rows the order is 2, 1, 0.
            For i As Integer = Me.DataRowCount - 1 To 0 Step -1
                Try

                    Me.DeleteRow(i)

                Catch ex As Exception
                    Throw
                End Try

            Next
        Finally
            KommtVonDeleteSelectedRows = False
        End Try
    End Sub

#End Region


#Region "GridView"

    Private Sub Me_FocusedRowObjectChanged(ByVal sender As Object, ByVal e As FocusedRowObjectChangedEventArgs) Handles Me.FocusedRowObjectChanged
        ' Forwarded as StatusChanged so INavigation consumers can recheck the Can... properties.
        RaiseEvent StatusChanged(Me, e)
    End Sub
    Private Sub Me_DataSourceChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataSourceChanged
        RaiseEvent StatusChanged(Me, e)
    End Sub
    Private Sub Me_RowUpdated(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles Me.RowUpdated
        RaiseEvent StatusChanged(Me, e)
    End Sub

    Public Event FocusedRowUpdateCanceled As EventHandler
    Public Event FocusedRowUpdateCanceling As EventHandler
    Public Overrides Sub CancelUpdateCurrentRow()
        ' Read before the base call, which discards the pending edit, so both events fire only
        ' when there really was a modified row.
        Dim me_FocusedRowModified As Boolean = Me.FocusedRowModified
        If me_FocusedRowModified Then
            RaiseEvent FocusedRowUpdateCanceling(Me, System.EventArgs.Empty)
        End If

        MyBase.CancelUpdateCurrentRow()
        If me_FocusedRowModified Then
            RaiseEvent FocusedRowUpdateCanceled(Me, System.EventArgs.Empty)
        End If

    End Sub

    Event DeletingSelectedRows As CancelEventHandler
    Private Property KommtVonDeleteSelectedRows As Boolean
    Public Overrides Sub DeleteRow(ByVal rowHandle As Integer)
        ' Bulk deletes have already confirmed for their whole scope, so only a direct single-row
        ' delete asks here, with scope FocusedRow.
        If Not KommtVonDeleteSelectedRows Then
            If FktView.DoCheckSicherheitsabfrage(Me, Me._SettingsTRS.Sicherheitsabfrage, En.RowUmfangView.FocusedRow) = False Then
                Exit Sub
            End If
        End If
        MyBase.DeleteRow(rowHandle)
    End Sub

    Public Overrides Sub DeleteSelectedRows()
        ' When nothing is selected, the focused data row is selected so it becomes the target;
        ' without one, nothing happens.
        If Me.SelectedRowsCount = 0 Then
            If Not Me.IsFocusedRowDataRow Then Exit Sub
            Me.SelectRow(FocusedRowHandle)
        End If

        Dim ev As New CancelEventArgs
        ' Subscribers can cancel before the confirmation prompt.
        RaiseEvent DeletingSelectedRows(Me, ev)
        If ev.Cancel Then Return

        If FktView.DoCheckSicherheitsabfrage(Me, Me._SettingsTRS.Sicherheitsabfrage, En.RowUmfangView.Selection) = False Then
            Exit Sub
        End If

        ' Keeps DeleteRow from prompting again for rows removed during the base call, and Finally
        ' clears the flag even on an exception.
        KommtVonDeleteSelectedRows = True
        Try
            MyBase.DeleteSelectedRows()
        Finally
            KommtVonDeleteSelectedRows = False
        End Try

    End Sub

    Public Overrides Function UpdateCurrentRow() As Boolean
        Return MyBase.UpdateCurrentRow()
    End Function


    Protected Overridable Sub MeinStandard()
        FktView.MeinStandard(Me)
    End Sub


    Public Overrides Sub BestFitColumns()
        ' BeginUpdate and EndUpdate batch the option changes, so the view redraws only once.
        Me.BeginUpdate()
        Dim fixValues As New List(Of DevExpress.XtraGrid.Columns.GridColumn)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In Me.Columns
            ' Fixed-width columns are released for the duration of the base best fit so they are
            ' sized too, then marked fixed again.
            If col.OptionsColumn.FixedWidth Then
                fixValues.Add(col)
                col.OptionsColumn.FixedWidth = False
            End If
        Next
        Dim columnAutoWidth As Boolean = Me.OptionsView.ColumnAutoWidth
        ' Auto width is switched off so the fitted widths are not stretched to the view width; the
        ' previous value is restored afterwards.
        Me.OptionsView.ColumnAutoWidth = False


        MyBase.BestFitColumns()
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In fixValues
            col.OptionsColumn.FixedWidth = True
        Next

        Me.OptionsView.ColumnAutoWidth = columnAutoWidth
        Me.EndUpdate()


    End Sub


    Dim mTRSSettings As Helpers.CSettingsView
    ''' <summary>
    ''' Content serialization saves the settings object's inner properties with the designer code
    ''' and the layout. It is created on first access, so it is never Nothing for ZeilenOffset or
    ''' Sicherheitsabfrage readers.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), XtraSerializableProperty(XtraSerializationVisibility.Content, XtraSerializationFlags.DefaultValue)> Public ReadOnly Property _SettingsTRS As Helpers.CSettingsView
        Get
            If mTRSSettings Is Nothing Then mTRSSettings = New Helpers.CSettingsView
            Return mTRSSettings
        End Get
    End Property


    Private Sub tView_PopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Handles Me.PopupMenuShowing
        ' No menu means there is nothing to extend.
        If e.Menu Is Nothing Then Return
        ' Only the helper's constructor runs, with the view and the event args; the instance is
        ' not kept.
        Dim MenueHelper As New Helpers.ContextMenu.GridViewPopupMenueHelper(Me, e)
    End Sub

    Public Overrides Function ToString() As String
        ' Example: a view named gridView1 gives "gridView1 (tBandedGridView)".
        Return Me.Name & " (" & Me.GetType().Name & ")"
    End Function


    Public Event FocusedRowObjectRealChanged As EventHandler(Of FocusedRowObjectChangedEventArgs)
    Private _FocusedRowObjectReal As Object
    Public Property FocusedRowObjectReal As Object
        Get
            Return _FocusedRowObjectReal
        End Get
        Private Set(ByVal value As Object)
            ' Reference comparison: setting the same object again, including Nothing over Nothing,
            ' raises no event.
            If _FocusedRowObjectReal Is value Then Return


            _FocusedRowObjectReal = value
            OnFocusedRowObjectRealChanged()
        End Set
    End Property
    Private Sub GridView_FocusedRowObjectChanged(ByVal sender As Object, ByVal e As FocusedRowObjectChangedEventArgs) Handles Me.FocusedRowObjectChanged

        ' The base event can fire while the row object stays the same; the setter filters those
        ' cases out.
        FocusedRowObjectReal = e.Row

    End Sub
    Private Sub GridView_DataSourceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DataSourceChanged
        ' The stored object is cleared only when the new source has no data rows; otherwise it
        ' stays until the next focus change.
        If Me.DataRowCount = 0 Then
            FocusedRowObjectReal = Nothing

        End If
    End Sub

    Private Function OnFocusedRowObjectRealChanged() As FocusedRowObjectChangedEventArgs
        ' The args pair the current FocusedRowHandle with the newly stored object.
        Dim e As New FocusedRowObjectChangedEventArgs(FocusedRowHandle, FocusedRowObjectReal)
        OnFocusedRowObjectRealChanged(e)
        Return e
    End Function
    ''' <summary>
    ''' Public, so callers can raise FocusedRowObjectRealChanged with their own arguments.
    ''' </summary>
    Public Sub OnFocusedRowObjectRealChanged(ByVal e As FocusedRowObjectChangedEventArgs)

        RaiseEvent FocusedRowObjectRealChanged(Me, e)
    End Sub

#End Region


End Class
End Namespace
