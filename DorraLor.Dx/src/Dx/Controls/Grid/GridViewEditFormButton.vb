' A toolbar button that opens an edit form dialog for the focused grid row, either when clicked
' or, if ShowOnDoubleClickValidRow is set, on a double-click over a data row. It follows the
' attached GridView's focus and data source changes so that it is enabled only while a data row
' has focus. The form of type T is created on first use and initialized with the current GridView
' and RowType, so both should be set before the first show. Later changes to either property do
' not reach a form that already exists.
Option Strict On
Option Explicit On

Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DorraLor.Extensions
Namespace Dx.Controls.Grid
''' <summary>
''' T must derive from GridViewEditForm and have a parameterless constructor, so that the
''' GridViewEditForm getter can build it with New T.
''' </summary>
Public Class GridViewEditFormButton(Of T As {New, GridViewEditForm})
    Inherits DevExpress.XtraBars.BarButtonItem

    Sub New(ByVal GridView As GridView, ByVal RowType As Type, ByVal ShowOnDoubleClickValidRow As Boolean)
        Me.ImageOptions.Image = My.Resources.editcontact_16x16
        Me.Caption = "Bearbeiten"
        Me.Hint = "aktuellen Datensatz mit alle Feldern in Formular bearbeiten"


        ' Assigning through the property hooks the view's events through WithEvents and computes
        ' Enabled right away.
        Me.GridView = GridView
        Me.RowType = RowType
        Me.ShowOnDoubleClickValidRow = ShowOnDoubleClickValidRow
    End Sub

    WithEvents _GridView As GridView
    Public Property GridView As GridView
        Set(value As GridView)
            ' Reassigning the same view returns early and leaves Enabled untouched.
            If _GridView Is value Then Exit Property

            _GridView = value
            DoEnablen()
        End Set
        Get
            Return _GridView
        End Get
    End Property


    Public Property RowType As Type
    Dim _GridViewEditForm As T
    Public Property GridViewEditForm As T
        Get
            ' The form is built once and reused for every later show. A form passed to the setter
            ' is used as given and is not initialized here.
            If _GridViewEditForm Is Nothing Then
                _GridViewEditForm = New T
                _GridViewEditForm.Init(GridView, RowType)
            End If

            Return _GridViewEditForm
        End Get

        Set(value As T)
            _GridViewEditForm = value
        End Set
    End Property


    Public Property ShowOnDoubleClickValidRow As Boolean
    Private Sub _GridView_DoubleClick(sender As Object, e As EventArgs) Handles _GridView.DoubleClick
        ' If this flag is off, double-clicks are ignored and the button works only on click.
        If Not Me.ShowOnDoubleClickValidRow Then Exit Sub
        TrySub(GridView.GridControl, Sub() DoGridViewDoubleClick(e), True, Nothing)
    End Sub
    Private Sub _GridView_FocusedRowObjectChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles _GridView.FocusedRowObjectChanged
        DoEnablen()
    End Sub

    Private Sub _GridView_DataSourceChanged(sender As Object, e As EventArgs) Handles _GridView.DataSourceChanged
        DoEnablen()
    End Sub

    Private Sub DoEnablen()
        ' The button is enabled only while the focused row is a data row, so an empty grid or a
        ' focused group row disables it.
        Enabled = GridView.IsFocusedRowDataRow
    End Sub

    Private Sub GridViewEditFormButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles Me.ItemClick
        TrySub(Me.GridView.GridControl, Sub()
                                            DoItemClick()
                                        End Sub, True, Nothing)
    End Sub

    Private Sub DoItemClick()
        Me.GridViewEditForm.ShowDialog(Me.GridView.GridControl)
    End Sub

    Private Sub DoGridViewDoubleClick(ByVal e As EventArgs)

        ' The cast relies on the view raising DoubleClick with DXMouseEventArgs, which carry the
        ' click location needed for the hit test.
        Dim MouseEventArgs As DevExpress.Utils.DXMouseEventArgs = CType(e, DevExpress.Utils.DXMouseEventArgs)

        Dim hi As GridHitInfo = GridView.CalcHitInfo(MouseEventArgs.Location)

        ' Double-clicks on headers, group rows or empty space stop here, so only a data row opens
        ' the form.
        If hi.InDataRow = False Then Exit Sub

        DoItemClick()
    End Sub
End Class
End Namespace
