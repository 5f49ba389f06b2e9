' Adds a context-menu entry that opens a print preview of a grid view, shown as a ribbon or a
' standard preview. A RowUmfangView value limits it to all rows, the selection or the focused row.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DorraLor.En
Imports DevExpress.XtraGrid.Views.Grid
Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ViewPrintMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView, ByVal RowUmfangView As RowUmfangView, ByVal Ribbon As Boolean)
        MyBase.New(New Action(GridView, RowUmfangView, Ribbon), "",
            FktIcons.GetIconWithSize(My.Resources.PrinterPreviewIco, 16).ToBitmap, False, True)
        Caption = FktEnum.GetEnumDescription(RowUmfangView)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Private RowUmfangView As RowUmfangView
        Private Ribbon As Boolean

        Public Sub New(ByVal GridView As GridView, ByVal RowUmfangView As RowUmfangView, ByVal Ribbon As Boolean)
            Me.GridView = GridView
            Me.RowUmfangView = RowUmfangView
            Me.Ribbon = Ribbon
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            ' Saved so the view's own print setting is back after the preview call returns.
            Dim ValueOld As Boolean = GridView.OptionsPrint.PrintSelectedRowsOnly
            Select Case RowUmfangView
                Case RowUmfangView.All
                    GridView.OptionsPrint.PrintSelectedRowsOnly = False
                Case RowUmfangView.Selection
                    GridView.OptionsPrint.PrintSelectedRowsOnly = True
                Case RowUmfangView.FocusedRow
                    ' The focused row is printed by making it the only selected row. Afterwards
                    ' only the print option is restored, so the selection stays reduced to that
                    ' row.
                    GridView.ClearSelection()
                    GridView.SelectRow(GridView.FocusedRowHandle)
                    GridView.OptionsPrint.PrintSelectedRowsOnly = True
            End Select
            ' Ribbon picks the ribbon-style preview window over the standard one.
            If Ribbon Then
                GridView.ShowRibbonPrintPreview()
            Else
                GridView.ShowPrintPreview()
            End If
            GridView.OptionsPrint.PrintSelectedRowsOnly = ValueOld
        End Sub
    End Class
End Class
End Namespace
