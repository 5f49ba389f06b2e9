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

Public Module ExtensionsColumnView_AddColumns
#Region "Columns"

    ''' <summary>
    ''' Spalte zur View hinzufügen 
    ''' </summary>
    ''' <param name="View"></param>
    ''' <param name="FieldName">Geht in Spalte.FieldName</param>
    ''' <param name="ColumnEditType">Typ des Editors (zB GetType(CheckEdit))</param>
    ''' <param name="Caption"></param>
    ''' <param name="ReadOnly"></param>
    ''' <param name="ColName">Spaltenname, wenn nichts angegeben, dann FieldName</param>
    ''' <returns></returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Add_Column(View As GridView, FieldName As String, Optional ColumnEditType As Type = Nothing, Optional Caption As String = "",
                               Optional [ReadOnly] As Boolean = False, Optional ColName As String = "", Optional BreitePix As Integer = -1, Optional UnboundDataType As Type = Nothing,
                               Optional TypRepositoryItem As Type = Nothing, Optional ToolTip As String = "") As GridColumn
        Try
            ' An empty ColName falls back to FieldName, so Name is set even when the caller passes
            ' no name.
            If ColName = "" Then ColName = FieldName
            Dim c As New GridColumn
            With c
                .Caption = Caption
                .FieldName = FieldName
                .OptionsColumn.ReadOnly = [ReadOnly]
                .Name = ColName
                .UnboundDataType = UnboundDataType
                .ToolTip = ToolTip
                ' Only positive widths are applied. The default -1 keeps the grid's own width.
                If BreitePix > 0 Then .Width = BreitePix
                If TypRepositoryItem IsNot Nothing Then
                    .ColumnEdit = DirectCast(Activator.CreateInstance(TypRepositoryItem), RepositoryItem)
                ElseIf ColumnEditType IsNot Nothing Then
                    ' ColumnEditType may be an editor type (BaseEdit) or a RepositoryItem type,
                    ' each with a parameterless constructor. Otherwise creation or the cast
                    ' throws and goes through the Catch below.
                    If GetType(BaseEdit).IsAssignableFrom(ColumnEditType) Then
                        Using ed As BaseEdit = DirectCast(Activator.CreateInstance(ColumnEditType), BaseEdit)
                            .ColumnEdit = DirectCast(Activator.CreateInstance(ed.Properties.GetType()), RepositoryItem)
                        End Using
                    Else
                        .ColumnEdit = DirectCast(Activator.CreateInstance(ColumnEditType), RepositoryItem)
                    End If
                End If
            End With
            ' The column is added only after all settings succeed, so a failure leaves the view
            ' unchanged.
            View.Columns.Add(c)
            Return c
        Catch ex As Exception
            ' The field name is passed to InsertExMessage so the failing column can be identified.
            ' Throw then rethrows the same exception with its stack.
            ex.InsertExMessage("Datenfeld: " & FieldName, vbCrLf)
            Throw
        End Try
    End Function

#End Region

End Module

End Namespace
