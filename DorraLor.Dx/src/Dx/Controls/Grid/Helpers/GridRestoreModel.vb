' Bundles a grid view's saved state: view-level properties in PropsGridView and one ColumnValue
' snapshot per column. The GridView constructor captures both from the live view. AssignToGridView
' writes the columns first and then the view properties. The parameterless constructor leaves both
' properties Nothing, so they must be set before AssignToGridView is called.
Imports DorraLor.Attr.Daten
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Utils
Imports DorraLor.Dx.Controls.Grid.Helpers

Namespace Dx.Controls.Grid.Helpers
<Serializable>
Public Class GridRestoreModel
    Public Property PropsGridView As PropsGridView
    Public Property ColumnValueLst As ColumnValueLst

    Public Sub New()

    End Sub
    ''' <summary>
    ''' wird benutzt um die Defaults zu holen
    ''' </summary>
    ''' <param name="GridView"></param>
    Public Sub New(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView)
        Me.PropsGridView = New PropsGridView(GridView)
        Me.ColumnValueLst = New ColumnValueLst
        ' Every entry of Columns is captured, hidden columns included, in collection order.
        For Each DxColumn As GridColumn In GridView.Columns
            Me.ColumnValueLst.Add(New ColumnValue(DxColumn))
        Next
    End Sub
    ''' <summary>
    ''' setzt Property in GridView
    ''' </summary>
    Public Sub AssignToGridView()
        ' Each snapshot writes back to the column object it was taken from, so this restores only
        ' onto that same view instance.
        For Each ColumnValue As ColumnValue In ColumnValueLst
            ColumnValue.AssignToDxColumn()
        Next
        Me.PropsGridView.AssignToGridView()
    End Sub
End Class
End Namespace
