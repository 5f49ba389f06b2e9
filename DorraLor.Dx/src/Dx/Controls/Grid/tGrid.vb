Imports System.ComponentModel

Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Registrator
Imports DorraLor.Extensions
Imports DorraLor.Dx.Forms

Namespace Dx.Controls.Grid

'''<summary>tGridControl entspricht dem Griod DevExpress.XtraGrid.GridControl fügt jedoch eigenen View TView hinzu</summary>
<ToolboxItem(True)>
<Description("angepaßtes GridControl von Devexpress")>
<System.Drawing.ToolboxBitmap("d:\Projekte\Base\trBaseDx\Images\GridControl_16.png")>
Public Class tGrid

    Inherits DevExpress.XtraGrid.GridControl

    Private _Tags As Lists.TagList

    Private WithEvents ParentForm As Form

#Region "Constructor"
    ''' <summary>tGridControl entspricht dem Griod DevExpress.XtraGrid.GridControl fügt jedoch eigenen View TView hinzu</summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Properties"


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Tags As Lists.TagList
        Get
            ' The list is created on first access, so Tags never returns Nothing.
            If _Tags Is Nothing Then _Tags = New Lists.TagList

            Return _Tags
        End Get
    End Property

#End Region

#Region "oevents"

    Private Sub tGrid_ParentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ParentChanged
        ' FindForm returns Nothing until the grid sits on a form, so the form is looked up again
        ' here. Because the field is WithEvents, assigning it moves the FormClosing handler to the
        ' new form.
        ParentForm = MyBase.FindForm()
    End Sub

    Private Sub tGrid_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ParentForm = MyBase.FindForm()
    End Sub

    'beim Schließen des Formulars werden geänderte Zeilen übernommen, sofern das Formular nicht selbst validiert
    Private Sub ParentForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles ParentForm.FormClosing
        Dim aForm = TryCast(ParentForm, fBaseDx)
        ' Forms that validate on closing commit their own rows, so the grid does nothing here.
        If aForm IsNot Nothing AndAlso aForm._FormInfos.ValidateOnClosing Then Exit Sub

        For Each aView As BaseView In Views
            ' Only views with a pending row edit are saved. A failed attempt sets e.Cancel, so a
            ' failed update can keep the form open.
            If aView.DataController.IsCurrentRowModified AndAlso Not aView.UpdateCurrentRow() Then e.Cancel = True
        Next
    End Sub

    Protected Overrides Sub RegisterAvailableViewsCore(ByVal collection As DevExpress.XtraGrid.Registrator.InfoCollection)
        ' The base call comes first so the standard views stay available next to the custom ones.
        MyBase.RegisterAvailableViewsCore(collection)

        'ReSharper sagt neue Register entfallen --> wir lassen daher die alten auch
        collection.Add(New Dx.tView_InfoRegistrator)
        collection.Add(New Dx.tBandedGridInfoRegistrator)

    End Sub


    'erzeugt beim Einfügen eines Gridcontrols auf das Form eine Grid mit view tView
    Protected Overrides Function CreateDefaultView() As BaseView
        ' This works only because RegisterAvailableViewsCore added "TView". CType throws if
        ' another view type comes back.
        Return CType(Me.CreateView("TView"), TView)


    End Function

    ''' <summary>Trigger auf das MessageControlCreated Event, damit Grid selbst gebunden (TBase.BindControls) werden kann</summary>
    Private Sub tGridControl_HandleCreated(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.HandleCreated
        ' Skipped in the designer, so global listeners never bind the grid at design time.
        If Not ExtensionsControl.IsDesignerHosted(Me) Then WinForms.GlobalEvents.OnMessageControlCreated(Me)
    End Sub

    ''' <summary>Trigger auf das MessageControlLoaded Event, damit Grid über TView selbst gefüllt (TView.Load) werden kann</summary>
    Private Sub tGrid_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.Load
        If Not ExtensionsControl.IsDesignerHosted(Me) Then WinForms.GlobalEvents.OnMessageControlLoaded(Me)
    End Sub

    Public Overrides Function ToString() As String
        Return Name & " - " & MyBase.ToString
    End Function

    Private Sub Grid_ProcessGridKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.ProcessGridKey
        Dim aView = TryCast(Me.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)

        If aView Is Nothing Then Exit Sub

        'hier wird der Datensatz gelöscht
        If aView.IsEditing Then Exit Sub
        ' Group rows and the new-item row are not deleted.
        If Not aView.IsDataRow(aView.FocusedRowHandle) Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Delete

                If aView.OptionsBehavior.AllowDeleteRows <> DevExpress.Utils.DefaultBoolean.True OrElse _
                  aView.OptionsBehavior.ReadOnly Then Exit Sub

                ' Handled keeps the grid from processing the Delete key any further.
                e.Handled = True

                aView.DeleteSelectedRows()
        End Select
    End Sub

    'beim Entfernen der Datenquelle werden alle Views auf InvalidRowHandle gesetzt, damit ggf der Listener aufgeschaltet werden kann
    Private Sub tGrid_DataSourceChanged(sender As Object, e As EventArgs) Handles Me.DataSourceChanged
        ' Only removing the data source resets focus, and only TView views are reset.
        If DataSource Is Nothing Then
            For Each aView As DevExpress.XtraGrid.Views.Base.BaseView In Views
                Dim aTView = TryCast(aView, TView)
                If aTView IsNot Nothing Then
                    aTView.FocusedRowHandle = DevExpress.XtraGrid.GridControl.InvalidRowHandle
                End If

            Next
        End If
    End Sub

#End Region

End Class
End Namespace
