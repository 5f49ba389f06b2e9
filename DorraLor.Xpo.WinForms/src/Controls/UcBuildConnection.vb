' A WinForms user control for editing a database connection string as a working copy, kept apart
' from the committed value. The memo editor is bound to ConnectionStringClone. Bar buttons can
' open a builder dialog on that copy, test it, reset it to the committed string, or save it.
' Saving copies it into ConnectionString and raises ClickedSave. IsChanged records unsaved edits
' and enables Save and Reset, while the Edit toggle decides whether the memo is read-only.
Option Explicit On

Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.Xpo
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Tile
Imports DevExpress.Utils
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DevExpress.XtraBars

Namespace Controls
Partial Public Class UcBuildConnection
    Inherits Dx.Controls.Base.ucBaseDx
    Implements INotifyPropertyChanged

    Public Event ClickedSave As EventHandler
#Region "PropertyChanged per INotifyPropertyChanged behandeln und auf IsChanged reagieren"
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    Private Sub OnPropertyChanged(ByVal PropertyName As String)
        Try
            ' No notification is raised before the control has a window handle, so assignments
            ' made earlier stay silent; exceptions thrown by handlers are swallowed.
            If Not Me.IsHandleCreated Then Exit Sub
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PropertyName))
        Catch ex As Exception
            Dim x As Integer = 0
        End Try
    End Sub
#End Region
    Public Sub New()
        InitializeComponent()
    End Sub
#Region "diverse Objekte und deren events behandeln"

    Private Sub ucConnectionBuild_HandleCreatingFirstRuntime(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.HandleCreatingFirstRuntime
        ' The memo binding is created only at runtime, and DoRefresh later relies on it being the
        ' editor's first binding.
        DorraLor.Dx.FktBaseEdits.BindBaseEditToObject(Me.txtConnectionStringClone, Me, "ConnectionStringClone")
        Me.DoIsChanged()
    End Sub

    Private Sub BarManager1_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarManager1.ItemClick
        Me.TrySub1(AddressOf DoItemClick, e, True, Nothing)
    End Sub
    Private Sub txtConnectionStringClone_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConnectionStringClone.EditValueChanged
        ' Typed text that differs from the stored copy marks the control as changed before the
        ' binding writes the text back.
        If Me.ConnectionStringClone <> Me.txtConnectionStringClone.Text Then
            Me.IsChanged = True
        End If
    End Sub
    Private Sub ucBuildConnection_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Button enablement and read-only state are refreshed each time the control becomes
            ' visible.
            Me.DoIsChanged()
            Me.DoSetReadOnly()
        End If
    End Sub
    Private Sub btnEdit_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnEdit.CheckedChanged
        Me.DoSetReadOnly()
    End Sub

#End Region
#Region "Properties"
    <ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ConnectionString As String
        Get
            Return _ConnectionString
        End Get
        Set(ByVal value As String)
            ' A new value also replaces the working copy, whose setter sets IsChanged to True, so
            ' the following reset makes a freshly assigned string start unchanged.
            If _ConnectionString = value Then Exit Property
            _ConnectionString = value
            Me.OnPropertyChanged("ConnectionString")
            Me.ConnectionStringClone = value
            Me.IsChanged = False 'nur beim BIND zurücknehmen
        End Set
    End Property

    <ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ConnectionStringClone As String
        Get
            Return _ConnectionStringClone
        End Get
        Set(ByVal value As String)
            If _ConnectionStringClone = value Then Exit Property
            _ConnectionStringClone = value
            ' Any real change of the copy counts as an unsaved edit, including one made by the
            ' dialog or by DoReSetConnectionStringClone.
            Me.IsChanged = True
            Me.OnPropertyChanged("ConnectionStringClone")
        End Set
    End Property
    Public Property IsChanged As Boolean
        Get
            Return _IsChanged
        End Get
        Set(ByVal value As Boolean)
            If _IsChanged = value Then Exit Property
            _IsChanged = value
            Me.DoIsChanged()
        End Set
    End Property
#End Region
#Region "Routinen"
    Private Sub DoItemClick(e As DevExpress.XtraBars.ItemClickEventArgs)
        ' ValidateChildren pushes pending editor text into the bound property before any button
        ' acts on the copy.
        Me.ValidateChildren()
        Select Case True
            Case e.Item Is Me.BtnBuild
                Me.DoEdit()
            Case e.Item Is Me.BtnTest
                Me.DoTest()
            Case e.Item Is Me.BtnReset
                Me.DoReset()
            Case e.Item Is Me.BtnSave
                ' The copy is committed first so that ClickedSave listeners read the new
                ' ConnectionString. IsChanged is then cleared even when the committed value was
                ' already equal and its setter exited early.
                Me.ConnectionString = Me.ConnectionStringClone
                RaiseEvent ClickedSave(Me, EventArgs.Empty)
                Me.IsChanged = False
        End Select
    End Sub
    ''' <summary>
    ''' Replaces the working copy without leaving it flagged as an unsaved edit.
    ''' </summary>
    Public Sub DoReSetConnectionStringClone(ConnectionStringClone As String)
        Me.ConnectionStringClone = ConnectionStringClone
        Me.IsChanged = False
    End Sub

    Public Sub DoTest()
        Me.ValidateChildren()
        ' The success message appears only if the test call returns without throwing.
        Xpo.FktSqlConnection.DoTestConnection(Me.ConnectionStringClone, "ConnTest")
        DorraLor.MsgDX(Me, "Verbindung Ok.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End Sub
    Private Sub DoEdit()
        Me.ValidateChildren()
        Dim tmp = Xpo.FktDxUi.GetConnectionStringFromDialog(Me, Me.ConnectionStringClone, False)
        ' An empty or identical dialog result leaves the copy and the memo untouched.
        If tmp <> "" Then
            If tmp <> Me.ConnectionStringClone Then
                Me.ConnectionStringClone = tmp
                Me.DoRefresh()
            End If
        End If
    End Sub
    Public Sub DoReset()
        Me.ValidateChildren()
        Me.ConnectionStringClone = Me.ConnectionString
        Me.DoRefresh()
        ' Cleared last because restoring the copy sets IsChanged to True again.
        Me.IsChanged = False
    End Sub

    Private Sub DoRefresh()
        ' Each listed editor re-reads its first binding from the source, pulling the current
        ' property value into the memo.
        For Each objX As System.Windows.Forms.Control In New DevExpress.XtraEditors.MemoEdit() {Me.txtConnectionStringClone}
            Dim bind = objX.DataBindings.Item(0)
            bind.ReadValue()
        Next
    End Sub
    Private Sub DoIsChanged()
        ' Save and Reset are enabled only while there are unsaved edits.
        Me.BtnSave.Enabled = _IsChanged
        Me.BtnReset.Enabled = _IsChanged
    End Sub
    Private Sub DoSetReadOnly()
        ' The memo is editable only while the Edit toggle is checked.
        Me.txtConnectionStringClone.Properties.ReadOnly = Not Me.BtnEdit.Checked
    End Sub

#End Region
#Region "private data"

    ''' <summary>
    ''' Committed value and working copy both start empty, with nothing marked as changed.
    ''' </summary>
    Private _ConnectionString As String = ""
    Private _ConnectionStringClone As String = ""
    Private _IsChanged As Boolean = False
#End Region

End Class
End Namespace
