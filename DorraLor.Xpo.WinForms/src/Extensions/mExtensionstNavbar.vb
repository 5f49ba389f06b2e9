' Adds a deep-copy action button to a TNavBar and provides a refresh routine. The refresh reloads
' every XPO collection bound to a GridView of the clicked grid, then refocuses the previously
' focused row by its key.
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx.Components
Imports DorraLor.Dx.Controls.Case
Imports DorraLor.Dx.Controls.NavBar
Imports DorraLor.Fkt
Imports DorraLor.WinForms.Helpers
Imports DorraLor.XpoWinFormFw

Namespace Extensions
Public Module mExtensionstNavbar

    <Runtime.CompilerServices.Extension>
    Public Function _Add_ActionButtonCopyDeepXpo(
        tNavBar As TNavBar,
        Optional Name As String = "CopyDeepCurrent",
        Optional Index As Integer = 1,
        Optional BeginGroup As Boolean = False,
        Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
        Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing,
        Optional Image As Image = Nothing) As ActionBarButtonItem

        ' The button is built for the navbar's Control and then inserted at Index, by default
        ' position 1.
        Dim i As New ActionBarButtonItemCopyDeepXpo(tNavBar.Control, Name)
        If Image IsNot Nothing Then i.ImageOptions.Image = Image
        tNavBar._Add_ActionButton(i, En.EnablenWie.ImmerMussGanzFkt, Index, BeginGroup, PaintStyle, ItemsWoEinfuegen)
        Return i

    End Function

    Private Sub DoRefresh(Sender As Object, e As ItemClickEventArgs)
        ' Sender must be a BarManager, otherwise CType throws. The refresh runs inside TrySub with
        ' that manager's form.
        TrySub(CType(Sender, BarManager).Form, Sub()
                                                   DoRefresh1(Sender, e)
                                               End Sub, True, Nothing)
    End Sub

    Private Sub DoRefresh1(Sender As Object, e As ItemClickEventArgs)

        Dim Grid As GridView = TryCast(e.Item.Tag, GridView)
        If Grid Is Nothing Then Return
        Dim tGrid As GridControl = Grid.GridControl
        ' The focused object's key is captured before reloading, so the row can be found again
        ' afterwards.
        Dim FocusedRow As XPBaseObject = Grid.GetFocusedRow(Of XPBaseObject)()
        Dim Key As Object = Nothing
        If FocusedRow IsNot Nothing Then Key = FocusedRow.GetKeyFieldValue()
        ' This loops over every view of the grid control, not only the clicked one. Views whose
        ' DataSource is not an XPBaseCollection are skipped.
        For Each V As BaseView In tGrid.Views
            Dim Grid1 As GridView = TryCast(V, GridView)
            Dim XPCol = TryCast(Grid1?.DataSource, XPBaseCollection)
            If XPCol IsNot Nothing Then
                Grid1.CloseEditor()
                ' Begin/EndDataUpdate surround the reload, and EndDataUpdate sits in Finally, so
                ' the view resumes updating even if Reload throws.
                Grid1.BeginDataUpdate()
                Try
                    Grid1.FocusInvalidRow()
                    ' The global event fires before Reload so listeners can react ahead of the
                    ' data change.
                    XpoWinFormFw.GlobalEvents.OnReloadingXpCollection(Sender, XPCol)

                    XPCol.Reload()
                Finally
                    Grid1.EndDataUpdate()
                End Try
            End If
        Next
        ' Key is non-null only when FocusedRow was set. The row is searched on the original view
        ' by the class's key property name.
        If Key IsNot Nothing Then Grid._Find_RowIndex(FocusedRow.ClassInfo.KeyProperty.Name, Key, True, "", False, 0)

    End Sub
End Module
End Namespace
