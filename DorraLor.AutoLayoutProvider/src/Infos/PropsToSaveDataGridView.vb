' Saves and restores per-column DataGridView settings, matched by column name. DoComponentFrom
' rebuilds ColumnInfoLst with one entry per current column. DoComponentTo walks the grid's current
' columns and applies the matching entry, so the list survives serialization of this object
' between the two calls.
Imports System.Windows.Forms

Namespace Infos
    <Serializable>
    Public Class PropsToSaveDataGridView
        Inherits PropsToSave

        Public Property ColumnInfoLst As New List(Of ColumnInfo)

        <Serializable>
        Public Class ColumnInfo
            Public Property ColumnName() As String
            Public Property HeaderText() As String
            Public Property Visible() As Boolean
            Public Property Frozen() As Boolean
            Public Property Width() As Integer
            Public Property AutoSizeMode() As DataGridViewAutoSizeColumnMode
            Public Property Alignment() As DataGridViewContentAlignment
            Public Property FormatString() As String
        End Class

        Protected Overrides Sub DoComponentFrom(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As System.ComponentModel.Component)
            Dim DataGridView As DataGridView = DirectCast(Component, DataGridView)
            ' Clearing first keeps repeated captures from piling up duplicate entries for the same
            ' column.
            ColumnInfoLst.Clear()
            ' Entries follow the Columns collection order, not the on-screen display order.
            For Each Col As DataGridViewColumn In DataGridView.Columns
                Dim ColInfo As New ColumnInfo
                ColInfo.ColumnName = Col.Name
                ColInfo.HeaderText = Col.HeaderText
                ColInfo.Frozen = Col.Frozen
                ColInfo.Width = Col.Width
                ColInfo.AutoSizeMode = Col.AutoSizeMode
                ColInfo.Visible = Col.Visible
                ' Format and alignment come from the column's DefaultCellStyle only, so styles set
                ' on single cells are not captured.
                ColInfo.FormatString = Col.DefaultCellStyle.Format
                ColInfo.Alignment = Col.DefaultCellStyle.Alignment
                ColumnInfoLst.Add(ColInfo)
            Next
        End Sub
        Protected Overrides Sub DoComponentTo(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As System.ComponentModel.Component)
            Dim DataGridView As DataGridView = DirectCast(Component, DataGridView)
            For Each Col As DataGridViewColumn In DataGridView.Columns
                ' Find returns the first entry with this name. A column added after the capture
                ' has no entry and is left unchanged, and saved entries with no matching column
                ' are ignored.
                Dim ColInfo As ColumnInfo = ColumnInfoLst.Find(Function(x) x.ColumnName = Col.Name)
                If ColInfo IsNot Nothing Then
                    Col.HeaderText = ColInfo.HeaderText
                    Col.Frozen = ColInfo.Frozen
                    Col.Width = ColInfo.Width
                    Col.AutoSizeMode = ColInfo.AutoSizeMode
                    Col.Visible = ColInfo.Visible
                    Col.DefaultCellStyle.Format = ColInfo.FormatString
                    Col.DefaultCellStyle.Alignment = ColInfo.Alignment
                End If
            Next
        End Sub

    End Class
End Namespace
