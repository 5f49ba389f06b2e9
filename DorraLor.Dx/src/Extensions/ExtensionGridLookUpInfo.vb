' Sets up a DevExpress grid look-up repository item from a GridLookUpInfo: text and value members,
' filter, view options, one column per look-up field, and the popup size. ToRpi also attaches two
' handlers. On the first popup, the editor's stored auto layout is restored under a key built from
' its name; if nothing was restored, fixed-width columns get a best-fit width. The view's context
' menu is handed to a grid popup menu helper. Each column's Tag carries its GridLookUpFeld, which
' the popup handler reads back.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Attributes.RepositoryItemGridLookUpAttribute

Namespace Extensions
Public Module ExtensionGridLookUpInfo
    ''' <summary>
    ''' Wendet die Infos auf das Rpi an
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <param name="Rpi"></param>
    ''' <remarks>
    ''' Tag = Gridlookupitem, an der View Tag = GridLookUpFeld (Nullable) 
    ''' </remarks>
    <Runtime.CompilerServices.Extension()>
    Public Sub ToRpi(Info As GridLookUpInfo, Rpi As RepositoryItemGridLookUpEdit)
        ' Accumulates the popup width: explicit field widths are summed, and each field without a
        ' positive width counts as 150 pixels. Example: fields of width 100, 200 and 0 give 100 +
        ' 200 + 1 × 150 = 450.
        Dim WidthGridLookUpEdit As Integer = 0
        With Rpi
            ' BeginUpdate pairs with EndUpdate at the end, so the many property changes are
            ' applied as one batch.
            .BeginUpdate()
            .NullText = Info.NullText
            .DisplayMember = Info.DisplayMember
            .ValueMember = Info.ValueMember
            .View.ActiveFilterString = Info.RowFilter

            .View.OptionsFind.AlwaysVisible = Info.ShowFindPanel
            .View.OptionsView.ShowAutoFilterRow = Info.ShowAutoFilterRow
            .View.OptionsView.ColumnAutoWidth = Info.ColumnAutoWidth
            .View.OptionsView.ShowColumnHeaders = Info.ShowColumnHeaders
            .View.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True
            .View.OptionsView.ShowIndicator = Info.ShowIndicator

            With .View.Columns
                ' Existing columns are cleared so the view shows exactly the fields of
                ' Info.LookUpFelder, in their order.
                .Clear()
                Dim ColsWOWidth As Integer = 0
                For Each Feld In Info.LookUpFelder
                    Dim Col As New GridColumn
                    .Add(Col)
                    Col.FieldName = Feld.Name
                    Col.Name = Feld.Name
                    Col.SortOrder = Feld.SortOrder
                    Col.Caption = Feld.Caption
                    Col.Visible = True
                    Col.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center

                    Col.DisplayFormat.FormatType = Feld.FormatType
                    Col.DisplayFormat.FormatString = Feld.FormatString
                    Col.OptionsColumn.FixedWidth = Feld.FixedWidth

                    ' An empty ColumnFilterInfoString leaves the column's filter as it is.
                    If Feld.ColumnFilterInfoString <> "" Then
                        Col.FilterInfo = New ColumnFilterInfo(Feld.ColumnFilterInfoString)
                    End If

                    If Feld.Width > 0 Then
                        Col.Width = Feld.Width
                        WidthGridLookUpEdit += Feld.Width
                    Else
                        ColsWOWidth += 1
                    End If

                    ' The field must go into Tag, because EhGridLookUpEditPopup casts each
                    ' column's Tag back to GridLookUpFeld.
                    Col.Tag = Feld
                Next
                WidthGridLookUpEdit += ColsWOWidth * 150
            End With

            ' A PopupWidth below 1 is replaced by the computed width, and that width is written
            ' back into Info itself. PopupHeight is taken as given.
            If Info.PopupWidth < 1 Then Info.PopupWidth = WidthGridLookUpEdit
            .PopupFormSize = New Size(Info.PopupWidth, Info.PopupHeight)

            ' The BeforePopup handler unsubscribes itself on first use, so its layout work runs
            ' once per repository item; the menu handler stays attached.
            AddHandler Rpi.BeforePopup, AddressOf EhGridLookUpEditPopup
            AddHandler .View.PopupMenuShowing, AddressOf ViewPopupMenuShowing

            .EndUpdate()

        End With
    End Sub

    ''' <summary>
    ''' Auto-Things für den Popup
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    Private Sub EhGridLookUpEditPopup(Sender As Object, e As EventArgs)
        Dim Edit = DirectCast(Sender, GridLookUpEdit)
        Dim Props = Edit.Properties
        ' Unsubscribing before anything else limits this work to the first popup of this
        ' repository item.
        RemoveHandler Props.BeforePopup, AddressOf EhGridLookUpEditPopup

        '*** AutoLayout des Popup
        Dim FormName = DorraLor.FktString.Hole_ErstenNichtLeerenText(
        {Props.Name, Edit.Name})
        ' Without a name no layout key can be formed, so neither the layout restore nor the width
        ' tuning happens.
        If FormName <> "" Then
            With New DorraLor.Dx.Components.AutoLayoutProviderDx
                ' A name such as Kunde becomes the key GridLookUp_Kunde.
                FormName = $"GridLookUp_{FormName}"
                .SetAutoLayout(Edit,
                               New DorraLor.AutoLayoutProvider.Helpers.AutoLayout(
                               FormName,
                               True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Empty, FormName, False, False))
                .DoBuildComponentsTree()
                Dim Cps = .DoLayoutRestore()

                ' An empty result means no stored layout was restored, so column widths are
                ' computed instead.
                If Cps.Count = 0 Then
                    '***Wenn nicht vorhanden, dann Spaltenbreite optimieren
                    For Each C As GridColumn In Props.View.Columns
                        Dim Feld = DirectCast(C.Tag, GridLookUpFeld)
                        ' Only fixed-width columns whose field width is negative get the best
                        ' width for their content; all other columns keep their width.
                        If Feld.FixedWidth Then
                            If Feld.Width < 0 Then
                                C.Width = C.GetBestWidth
                            End If
                        End If
                    Next
                End If
            End With
        End If


    End Sub

    ''' <summary>
    ''' eigenes Kontextmenü
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
        If e.Menu Is Nothing Then
            Return
        End If
        ' All the work happens in the helper's constructor, which receives the view and the event
        ' args; the instance is not used afterwards.
        With New DorraLor.Dx.Controls.Grid.Helpers.ContextMenu.GridViewPopupMenueHelper(DirectCast(sender, GridView), e)

        End With
    End Sub

End Module
End Namespace
