Imports DorraLor.Attr.Daten
Imports System.ComponentModel.DataAnnotations

Namespace Dx.Controls.Grid.Helpers
''' <summary>
''' Snapshot of view-wide options, written back to the same view it was read from.
''' </summary>
<Serializable>
Public Class PropsGridView
    Private GridView As DevExpress.XtraGrid.Views.Grid.GridView
    ''' <summary>
    ''' The Friend constructor copies the view's current options at once, so a new instance starts
    ''' equal to the view; changing its properties affects the view only when AssignToGridView is
    ''' called.
    ''' </summary>
    Friend Sub New(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView)
        Me.GridView = GridView
        AssignFromGridView()
    End Sub
    Private Sub AssignFromGridView()
        ' ZeilenOffset is read and written only for a TView. For any other view it stays 0 and is
        ' not applied.
        Dim aTView As TView = TryCast(Me.GridView, TView)
        If aTView IsNot Nothing Then ZeilenOffset = aTView._SettingsTRS.ZeilenOffset
        RowHeight = Me.GridView.RowHeight
        RowAutoHeight = Me.GridView.OptionsView.RowAutoHeight
        ColumnAutoWidth = Me.GridView.OptionsView.ColumnAutoWidth
        ShowAutoFilterRow = Me.GridView.OptionsView.ShowAutoFilterRow
        ' ShowFindPanel holds OptionsFind.AlwaysVisible, not whether the panel happens to be open
        ' at the moment of reading.
        ShowFindPanel = Me.GridView.OptionsFind.AlwaysVisible
        ShowGroupPanel = Me.GridView.OptionsView.ShowGroupPanel
        ' ShowFootePanel holds the view's ShowFooter option.
        ShowFootePanel = Me.GridView.OptionsView.ShowFooter
    End Sub
    ''' <summary>
    ''' Writes each stored value back in the same order it was read; AlwaysVisible is set before the
    ''' panel is shown or hidden, so both agree with ShowFindPanel.
    ''' </summary>
    Public Sub AssignToGridView()
        Dim aTView As TView = TryCast(Me.GridView, TView)
        If aTView IsNot Nothing Then aTView._SettingsTRS.ZeilenOffset = ZeilenOffset
        ' RowHeight is written even when RowAutoHeight is True, so the stored height is kept on
        ' the view.
        Me.GridView.RowHeight = RowHeight
        Me.GridView.OptionsView.RowAutoHeight = RowAutoHeight
        Me.GridView.OptionsView.ColumnAutoWidth = ColumnAutoWidth
        Me.GridView.OptionsView.ShowAutoFilterRow = ShowAutoFilterRow
        Me.GridView.OptionsFind.AlwaysVisible = ShowFindPanel
        ' Besides setting the option, the panel is shown or hidden right away.
        If ShowFindPanel Then Me.GridView.ShowFindPanel() Else Me.GridView.HideFindPanel()
        Me.GridView.OptionsView.ShowGroupPanel = ShowGroupPanel
        Me.GridView.OptionsView.ShowFooter = ShowFootePanel
    End Sub

    ''' <summary>
    ''' The Display attributes below give each snapshot value its German name and, for some, a
    ''' description.
    ''' </summary>
    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="Zeilenhöhe", Description:="")> Public Property RowHeight As Integer

    ''' <summary>
    ''' For a view that is not a TView, this value is still listed, but editing it has no effect
    ''' because AssignToGridView skips it.
    ''' </summary>
    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="Zeilen-Offset", Description:="um so viele Pixel wird die Zeile zur Standardhöhe verkleinert")> Public Property ZeilenOffset As Integer

    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="Auto-Zeilenhöhe", Description:="")> Public Property RowAutoHeight As Boolean

    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="Spaltenbreite anpassen", Description:="wenn True - alle Spalten werden an die View-Gesamt-Breite angepaßt")> Public Property ColumnAutoWidth As Boolean

    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="zeige Autofilter-Zeile", Description:="")> Public Property ShowAutoFilterRow As Boolean

    ''' <summary>
    ''' Setting this to True both keeps the find panel always visible and opens it when applied;
    ''' False hides it.
    ''' </summary>
    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="zeige Such-Panel", Description:="")> Public Property ShowFindPanel As Boolean

    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="zeige Gruppen-Panel", Description:="")> Public Property ShowGroupPanel As Boolean

    <DorraLor.Attr.Daten.ColumnInfo>
    <Display(Name:="zeige Fusszeile", Description:="")> Public Property ShowFootePanel As Boolean
End Class
End Namespace
