' Focuses a given row in a grid column view and copies the focused row into a new list entry.
' CopyFocusedRow commits the open editor, adds a new object to the view's IList data source and
' copies writable properties from the source row. It then uses FindRowAndGoto to focus and select
' the copy.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors.Repository

Namespace Extensions

Public Module ExtensionsColumnView
#Region "Row gesucht"

    <System.Runtime.CompilerServices.Extension()>
    Public Function FindRowAndGoto(ColumnView As ColumnView, Row As Object) As Integer
        Dim Pos = ColumnView.FindRow(Row)
        ' FindRow gives -1 when the object is not in the view. In that case focus and selection
        ' stay as they were, and -1 is returned.
        If Pos > -1 Then
            ColumnView.FocusedRowHandle = Pos
            ColumnView.SelectRow(Pos)
        End If
        Return Pos
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function CopyFocusedRow(ColumnView As ColumnView, ArgsNew As Object()) As Object
        ' Closing the editor first writes a pending cell edit into the source row, so the copy
        ' includes it.
        ColumnView.CloseEditor()
        Dim ListSource As System.Collections.IList = TryCast(ColumnView.DataSource, System.Collections.IList)
        If ListSource Is Nothing Then Throw New DorraLor.Ex.RsException("Keine IList als Daten")
        Dim SourceRow = ColumnView.GetFocusedRow()
        If SourceRow Is Nothing Then Return Nothing
        Dim Typ = SourceRow.GetType()
        Dim NewRow As Object = Nothing
        Dim BindingList = TryCast(ListSource, System.ComponentModel.IBindingList)
        If BindingList IsNot Nothing Then
            NewRow = BindingList.AddNew()
        End If
        ' Without an IBindingList, or when AddNew gives Nothing, an instance of the row type is
        ' built with ArgsNew as constructor arguments and added to the list by hand.
        If NewRow Is Nothing Then
            NewRow = System.Activator.CreateInstance(Typ, ArgsNew)
            ListSource.Add(NewRow)
        End If
        For Each pInfo As System.ComponentModel.PropertyDescriptor In System.ComponentModel.TypeDescriptor.GetProperties(Typ)
            ' Only writable properties of the source row's type are copied.
            If pInfo.IsReadOnly = False Then
                Dim Value = pInfo.GetValue(SourceRow)
                pInfo.SetValue(NewRow, Value)
            End If
        Next
        FindRowAndGoto(ColumnView, NewRow)
        ColumnView.UpdateCurrentRow()
        Return NewRow
    End Function

#End Region
End Module
End Namespace
