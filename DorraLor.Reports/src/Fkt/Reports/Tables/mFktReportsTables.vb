' Helpers for XRTable layouts: picking tables out of an object array, and setting cell borders.
' Every border change goes through Setze_BorderSide_Cell, which adds, removes or replaces
' BorderSide flags according to the TypBorderSet mode. The row helpers apply it to every cell or
' to the first or last cell found by Get_CellOfRow_First and Get_CellOfRow_Last.
Imports DevExpress.XtraPrinting

Namespace Fkt.Reports.Tables
Public Module mFktReportsTables


    Public Function GetTablesInList(ByVal OBs As Object()) As List(Of DevExpress.XtraReports.UI.XRTable)
        Dim ret = New Generic.List(Of DevExpress.XtraReports.UI.XRTable)

        ' Items that are Nothing or not XRTable make TryCast return Nothing and are skipped. The
        ' tables keep their input order.
        For Each io As Object In OBs
            Dim rxTable = TryCast(io, DevExpress.XtraReports.UI.XRTable)
            If rxTable IsNot Nothing Then
                ret.Add(rxTable)
            End If
        Next

        Return ret
    End Function


    Public Sub Clear_Border_Cell(ByVal Cell As DevExpress.XtraReports.UI.XRTableCell)
        ' Replacing with None clears every flag, so the cell ends with no borders at all.
        Setze_BorderSide_Cell(Cell, DevExpress.XtraPrinting.BorderSide.None, En.TypBorderSet.Setzen)
    End Sub

    Public Sub Setze_BorderSide_Cell(ByVal Cell As DevExpress.XtraReports.UI.XRTableCell,
                                     ByVal BorderSide As DevExpress.XtraPrinting.BorderSide,
                                     ByVal TypBorderSet As En.TypBorderSet)
        ' Example, with Borders = Top|Bottom: Dazu Left gives Top|Bottom|Left, Entfernen Bottom
        ' gives Top, and Setzen Left gives Left only.
        Select Case TypBorderSet
            Case En.TypBorderSet.Dazu
                Cell.Borders = Cell.Borders Or BorderSide
            Case En.TypBorderSet.Entfernen
                Cell.Borders = Cell.Borders And Not BorderSide
            Case En.TypBorderSet.Setzen
                Cell.Borders = BorderSide
            Case Else
                Stop
        End Select

    End Sub

    Public Sub Setze_BorderSide_Row(ByVal Row As DevExpress.XtraReports.UI.XRTableRow,
                                    ByVal BorderSide As DevExpress.XtraPrinting.BorderSide,
                                    ByVal TypBorderSet As En.TypBorderSet)

        ' A row without cells is left untouched.
        For Each Cell As DevExpress.XtraReports.UI.XRTableCell In Row.Cells
            Setze_BorderSide_Cell(Cell, BorderSide, TypBorderSet)
        Next

    End Sub


    ''' <summary>
    ''' Every cell is first reset to Bottom only. Then Left is added to the first cell and Right to
    ''' the last when the matching flag is set, so a single-cell row with both flags ends with Bottom|Left|Right.
    ''' </summary>
    Public Sub Setze_Border_Row_Unten(ByVal Row As DevExpress.XtraReports.UI.XRTableRow,
                                      ByVal AuchFirstLi As Boolean,
                                      ByVal AuchLastRe As Boolean)
        For Each Cell As DevExpress.XtraReports.UI.XRTableCell In Row.Cells
            Setze_BorderSide_Cell(Cell, BorderSide.Bottom, En.TypBorderSet.Setzen)
        Next

        ' When either flag is set, the row needs at least one cell, because the first and last
        ' lookups return Nothing for an empty row.
        If AuchFirstLi Then Setze_BorderSide_Cell(Get_CellOfRow_First(Row), BorderSide.Left, En.TypBorderSet.Dazu)
        If AuchLastRe Then Setze_BorderSide_Cell(Get_CellOfRow_Last(Row), BorderSide.Right, En.TypBorderSet.Dazu)

    End Sub

    Public Function Get_CellOfRow_First(ByVal Row As DevExpress.XtraReports.UI.XRTableRow) As DevExpress.XtraReports.UI.XRTableCell
        ' An empty row yields Nothing instead of an exception, so callers must check the result.
        If Row.Cells.Count > 0 Then
            Return Row.Cells.Item(0)
        Else
            Return Nothing
        End If
    End Function
    Public Function Get_CellOfRow_Last(ByVal Row As DevExpress.XtraReports.UI.XRTableRow) As DevExpress.XtraReports.UI.XRTableCell
        If Row.Cells.Count > 0 Then
            ' The last index is Count - 1. In a one-cell row this is the same cell the first
            ' lookup returns.
            Return Row.Cells.Item(Row.Cells.Count - 1)
        Else
            Return Nothing
        End If
    End Function


End Module
End Namespace
