' Builds the DevExpress grid context menu as it is about to show, adding entries to e.Menu through
' DXPopupMenuHelper. The constructor stores the view and builds the menu at once, so creating an
' instance inside the PopupMenuShowing handler is all a caller does. Row menus get a copy submenu
' plus current-row and auto-height items. Column header menus get a column submenu, copy and print
' submenus when the view has rows, and an info submenu. Which entries appear depends on the row
' count, the selection, the focused row and the hit info under the cursor.
Imports DorraLor.Dx.Helpers
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views
Imports DevExpress.Utils.Menu
Imports DorraLor.Dx.Components
Imports DorraLor.Dx.Controls.Grid.Const
Imports DevExpress.XtraGrid
Imports DorraLor.En
Imports DorraLor.Extensions
Imports System.Drawing
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Controls.Grid.Helpers.ContextMenu


Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class GridViewPopupMenueHelper

    Private _GridView As GridView
    Private ReadOnly Property GridView As GridView
        Get
            If _GridView IsNot Nothing Then
                Return _GridView
            End If
            Return Nothing
        End Get
    End Property

    Public Sub New(ByVal GridView As GridView, ByVal e As PopupMenuShowingEventArgs)
        _GridView = GridView
        SetMenue(e)
    End Sub

    Private Sub SetMenue(ByVal e As PopupMenuShowingEventArgs)

        ' Without a data source no entry is added for any menu type.
        If GridView.DataSource Is Nothing Then Exit Sub

        Dim DXMenu As New DXPopupMenuHelper(e.Menu)
        With DXMenu

            ' Menu types other than Row and Column add nothing, since there is no Case Else.
            Select Case e.MenuType

                Case GridMenuType.Row

                    ' The copy submenu exists only when the view has rows. Its entries come in the
                    ' order row, selection, all, and each one appears only when its scope exists,
                    ' except All, which is always added.
                    If GridView.RowCount > 0 Then
                        Dim CopyMenu = DXMenu.Add_SubItem("Kopieren",
                                                          My.Resources.IcoCopy_16.ToBitmap,
                                                          Nothing, 1, Nothing, False, Nothing)

                        ' Negative handles belong to group, new-item and other non-data rows, so
                        ' the row-bound items need a focused data row. The current-row and
                        ' auto-height items get Nothing instead of the copy submenu's collection.
                        If GridView.FocusedRowHandle > -1 Then
                            DXMenu.Add_Item(CopyMenu.Items, New ViewCopyMenuItem(GridView, CopyUmfangView.Row), -1)
                            DXMenu.Add_Item(Nothing, New ViewCurrentRowMenuItem(GridView), -1)
                            DXMenu.Add_Item(Nothing, New ViewRowAutoHeightMenuItem(GridView), -1)
                        End If

                        If GridView.SelectedRowsCount > 0 Then
                            DXMenu.Add_Item(CopyMenu.Items, New ViewCopyMenuItem(GridView, CopyUmfangView.Selection), -1
                                            )
                        End If

                        DXMenu.Add_Item(CopyMenu.Items, New ViewCopyMenuItem(GridView, CopyUmfangView.All), -1)
                    End If


                Case GridMenuType.Column

                    Dim Spalten = DXMenu.Add_SubItem("Spalten",
                                           My.Resources.column_16,
                                           Nothing, 0, Nothing, False, Nothing)

                    DXMenu.Add_Item(Spalten.Items, New ShowSpaltenAnpassenMenuItem(GridView), -1)

                    ' Hit info at the current cursor position. Its Column is Nothing when the
                    ' click is not over a column, for example on a band header. In that case the
                    ' per-column width items, the cell copy and the column info are all left out.
                    Dim hi As GridHitInfo = GridView.GetCurrentHitInfo

                    If hi.Column IsNot Nothing Then
                        Dim BreiteItem As New BreiteSetzenCurrentColumnMenuItem(hi.Column)
                        ' BeginGroup draws a separator, which divides the view-wide customize
                        ' entry above from the per-column width and auto-width entries below.
                        BreiteItem.BeginGroup = True
                        DXMenu.Add_Item(Spalten.Items, BreiteItem, -1)
                        Dim AnpassenItem As New ToogleAnpassenCurrentColumnMenuItem(hi.Column)
                        DXMenu.Add_Item(Spalten.Items, AnpassenItem, -1)
                    End If


                    DXMenu.Add_Item(Spalten.Items, New ToogleAnpassenViewMenuItem(GridView), -1)


                    ' Copy and print submenus exist only when the view has rows. Here the copy
                    ' order is all, selection, row, cell, which is the reverse of the row menu.
                    If GridView.RowCount > 0 Then

                        Dim CopyMenu = DXMenu.Add_SubItem("Kopieren",
                                                          My.Resources.IcoCopy_16.ToBitmap,
                                                          Nothing, 1, Nothing, False, Nothing)

                        DXMenu.Add_Item(CopyMenu.Items, New ViewCopyMenuItem(GridView, CopyUmfangView.All), -1
                                        )


                        If GridView.SelectedRowsCount > 0 Then
                            DXMenu.Add_Item(CopyMenu.Items, New ViewCopyMenuItem(GridView, CopyUmfangView.Selection), -1
                                            )
                        End If


                        If GridView.FocusedRowHandle > -1 Then

                            DXMenu.Add_Item(CopyMenu.Items, New ViewCopyMenuItem(GridView, CopyUmfangView.Row), -1)

                        End If


                        If hi.Column IsNot Nothing Then
                            DXMenu.Add_Item(CopyMenu.Items, New ViewCopyMenuItem(GridView, CopyUmfangView.Cell), -1
                                            )

                        End If

                        ' Every print item gets the same Ribbon value of False.
                        Dim Ribbon As Boolean = False
                        Dim PrinterImg As Bitmap = FktIcons.GetIconWithSize(My.Resources.PrinterPreviewIco, 16).ToBitmap
                        Dim PrintMenu = DXMenu.Add_SubItem("Drucken",
                                                           PrinterImg,
                                                           Nothing, 1, Nothing, False, Nothing)

                        DXMenu.Add_Item(PrintMenu.Items, New ViewPrintMenuItem(GridView, RowUmfangView.All, Ribbon), -1
                                    )


                        If GridView.SelectedRowsCount > 0 Then
                            DXMenu.Add_Item(PrintMenu.Items, New ViewPrintMenuItem(GridView, RowUmfangView.Selection, Ribbon), -1
                                            )
                        End If


                        If GridView.FocusedRowHandle > -1 Then
                            DXMenu.Add_Item(PrintMenu.Items, New ViewPrintMenuItem(GridView, RowUmfangView.FocusedRow, Ribbon), -1
                                            )

                        End If


                    End If

                    'Infos
                    Dim Info = DXMenu.Add_SubItem("Infos",
                                       My.Resources.info_16,
                                       CType(Nothing, EventHandler),
                                       CType(Nothing, DXSubMenuItem))

                    ' BandedGridHitInfo exists only for banded views. For a plain GridView,
                    ' TryCast gives Nothing and the null-conditional check skips the band info,
                    ' while the grid, view, data source and current-row info items are always
                    ' added.
                    Dim bhgi = TryCast(hi, BandedGridHitInfo)
                    If bhgi?.Band IsNot Nothing Then
                        DXMenu.Add_Item(Info.Items, New ShowInfoGridBandMenuItem(bhgi.Band), -1
                                       )
                    End If

                    If hi.Column IsNot Nothing Then
                        DXMenu.Add_Item(Info.Items, New ShowInfoGridColumnMenuItem(hi.Column), -1
                                       )
                    End If
                    DXMenu.Add_Item(Info.Items, New ShowInfoGridMenuItem(GridView), -1
                               )
                    DXMenu.Add_Item(Info.Items, New ShowInfoViewMenuItem(GridView), -1
                               )

                    DXMenu.Add_Item(Info.Items, New ShowInfoViewDataSourceMenuItem(GridView), -1
                               )


                    DXMenu.Add_Item(Info.Items, New ViewCurrentRowMenuItem(GridView), -1
                               )

            End Select

        End With

    End Sub

End Class
End Namespace
