' Extensions for DevExpress grid columns and column views. One pair puts a custom search editor on
' a column and reuses the editor already there. The other pair reads or writes a row's primary key
' through late binding. The key property name comes from the view's data source, which must
' implement IrsPipelineView and expose FixedView.PrimaryKeyPropertyName. GetSelectionReal and
' SetSelectionReal pass that name to GetValueByProperty and SetValueByProperty, which call
' CallByName on the row object.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Attributes
Imports DorraLor.CO
Imports DorraLor.DAL
Imports DorraLor.Dx.Controls.Grid.Merkmal_Suchhilfe
Imports DorraLor.DxFw.Controls.Grid
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Std
Imports DorraLor.Std.Extensions
Imports System.Drawing
Imports System.Linq.Expressions
Imports System.Runtime.CompilerServices

Namespace Dx.Controls.Grid.Extensions

    Partial Module ExtensionsColumnView


#Region "GridColumn"

        ''' <summary>SVerhalten Wie MainColumn (Unterhalb Reverse-Navi)</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function RS_GridColumnSetSearch(Me_GridColumn As DevExpress.XtraGrid.Columns.GridColumn) As RsDevExReperitoryItemSearchEdit
            ' Hat schon MainColumn.Reperitroy
            Dim Ergebnis As Object = Me_GridColumn.ColumnEdit
            ' An existing editor is kept only when it is already an
            ' RsDevExReperitoryItemSearchEdit; a missing editor or any other editor type is
            ' replaced by a new one.
            If Ergebnis Is Nothing OrElse Not (TypeOf (Ergebnis) Is RsDevExReperitoryItemSearchEdit) Then
                Ergebnis = Me_GridColumn.FGV_ReperitoryItemSearchEditzuweisen
            End If

            Return CType(Ergebnis, RsDevExReperitoryItemSearchEdit)
        End Function

        ''' <summary>Puts a new search editor on the column (and into the grid's repository).</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function FGV_ReperitoryItemSearchEditzuweisen(Me_GridColumn As DevExpress.XtraGrid.Columns.GridColumn) As RsDevExReperitoryItemSearchEdit
            Dim Rpi As New RsDevExReperitoryItemSearchEdit
            ' The editor is registered in the grid's repository only when the column has a view
            ' with a grid; the column gets the editor either way.
            Me_GridColumn.View?.GridControl?.RepositoryItems.Add(Rpi)
            Me_GridColumn.ColumnEdit = Rpi
            Return Rpi
        End Function

#End Region

        <System.Runtime.CompilerServices.Extension()>
        Friend Function GetSelectionReal(Me_view As DevExpress.XtraGrid.Views.Base.ColumnView, tRow As Object) As String

            ' A data source that does not implement IrsPipelineView makes the cast throw;
            ' otherwise the row's key property is read by its name.
            Return Me_view.GetValueByProperty(tRow, CType(Me_view.GetViewState, IrsPipelineView).FixedView.PrimaryKeyPropertyName)
        End Function


        <System.Runtime.CompilerServices.Extension()>
        Friend Sub SetSelectionReal(Me_view As DevExpress.XtraGrid.Views.Base.ColumnView, value As String, tRow As Object)
            Me_view.SetValueByProperty(tRow, CType(Me_view.GetViewState, IrsPipelineView).FixedView.PrimaryKeyPropertyName, value)

        End Sub


        ''' <summary>The state behind the view: the data source it shows.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Friend Function GetViewState(Me_view As DevExpress.XtraGrid.Views.Base.ColumnView) As Object
            Return Me_view.DataSource
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Friend Function GetValueByProperty(Me_view As DevExpress.XtraGrid.Views.Base.ColumnView, tRow As Object, PropertyName As String) As Object
            ' CallByName resolves the property at run time, so a wrong property name fails only
            ' when this is called.
            Return CallByName(tRow, PropertyName, CallType.Get)
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Friend Sub SetValueByProperty(Me_view As DevExpress.XtraGrid.Views.Base.ColumnView, tRow As Object, PropertyName As String, value As Object)
            ' CallType.Let assigns value to the named property on tRow.
            CallByName(tRow, PropertyName, CallType.Let, value)
        End Sub

    End Module

End Namespace
