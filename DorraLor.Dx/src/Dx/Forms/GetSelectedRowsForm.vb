' Shows the rows of a caller-supplied collection in a grid and reports the ones the user picks
' through the ClickedUebernommen event. The caller fills ArgsIn before the form opens. The
' handle-creating handler builds the grid columns from TypeOfRow. The load handler then binds the
' data, sets the selection mode and adds the übernehmen button. Selection changes re-evaluate
' whether that button is enabled. Both the button and a row double-click end in DoUebernehmen.
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.Dx.Components
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Forms.FormsArgumentsFactoryMgr
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.WinForms
Imports DorraLor.En
Imports DevExpress.XtraBars
Imports DorraLor.Extensions

Namespace Dx.Forms
Public Class GetSelectedRowsForm
	Inherits fBaseDxWithArgumntsInOut

	Public Sub New()
		InitializeComponent()
	End Sub


	''' <summary>
	''' Created on first access, so a caller can set its fields before the form is shown.
	''' </summary>
	Public ReadOnly Property ArgsIn() As MyArgsIn
		Get
			If _ArgsIn Is Nothing Then _ArgsIn = New MyArgsIn
			Return _ArgsIn
		End Get
	End Property

	Public ReadOnly Property ArgsOut() As MyArgsOut
		Get
			If _ArgsOut Is Nothing Then _ArgsOut = New MyArgsOut
			Return _ArgsOut
		End Get
	End Property

	Public Class ClickedUebernommenEventArgs : Inherits System.EventArgs
		Public ReadOnly Property Rows As IEnumerable(Of Object)
		Public Sub New(Rows As IEnumerable(Of Object))
			Me.Rows = Rows
		End Sub
	End Class

	''' <summary>
	''' Nothing is returned through ArgsOut; the picked rows reach the caller only through this
	''' event.
	''' </summary>
	Public Event ClickedUebernommen As EventHandler(Of ClickedUebernommenEventArgs)


	Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
		InitView()
		' Passes "_" plus the row type name to every layout item, so a row type Customer yields
		' "_Customer".
		LayProv.DoSetzeZusatzInAlleItems("_" & Me.ArgsIn.TypeOfRow.Name)
	End Sub
	Private Sub GetSelectedRowsForm_LoadingFirstRuntime(sender As System.Object, e As System.EventArgs) Handles Me.LoadingFirstRuntime
		'NICHT wie vorher befüllen vor locken, da sonst columns nicht ausgewählt werden können. Spalten MÜSSEN zuerst eingefügt werden.

		Me.Grid.DataSource = ArgsIn.DataSource
		' Shows or hides the LcgInfo group according to ShowInfoGroup.
		FktLayoutControl.Visiblen(Me.ArgsIn.ShowInfoGroup, LcgInfo)

		' MultiSelect decides whether checkbox row selection is active.
		View.Init_Selection(ArgsIn.MultiSelect, GridMultiSelectMode.CheckBoxRowSelect, DevExpress.Utils.EditorShowMode.Default, 30)
		View.Init_Allow(False, False, NewItemRowPosition.None, False, True)
		Grid.EmbeddedNavigator.RemoveNavigatiosButtons()
		Grid.EmbeddedNavigator.RemoveEditButtons()

		Me.Grid.DataSource = ArgsIn.DataSource

		With Me.navBar
			.Control = Me.View
			Dim WichtigkeitUeber As Integer = 100
			BTN_Uebernehmen = ._Add_BarButton("Uebernehmen", "übernehmen", WichtigkeitUeber, Images.Bitmaps.check_16, True, BarItemPaintStyle.CaptionGlyph, "ausgewähle Daten übernehmen", EnablenWie.HasDataSource, Nothing, Nothing)
		End With


		If Me.ArgsIn.TextHeader <> "" Then
			navBar.TxtHeader.Caption = Me.ArgsIn.TextHeader
		End If

		EnableBTN_UE()
	End Sub

	Private Sub InitView()
		Dim View As TView
		'Wenn direkt auf DataSource zugegriffen wird, muss BeginUpate verwendet werden:
		View = Me.View
		With View
			.BeginUpdate()
			' Begin/EndUpdate keeps the view from refreshing while columns are added one by one.
			Dim lst As List(Of FktColumnInfoGridView.ColumnInfoGridColumn) = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Me.View, Me.ArgsIn.TypeOfRow, Me.ArgsIn.ColumnNamesUse, Me.ArgsIn.ColumnNamesNotUse)
			.EndUpdate()
		End With
	End Sub

	Private Sub GV_Data_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles View.SelectionChanged
		EnableBTN_UE()
	End Sub


	Private Sub navBar_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles navBar.ItemClick
		' The bar may raise clicks for other items; only the übernehmen button continues.
		If e.Item IsNot BTN_Uebernehmen Then Exit Sub
		Me.TrySub(Sub() DoUebernehmen(View.GetSelectedRowObjects()), True, Nothing)
	End Sub

	Private Sub GvSelection_DoubleClickValidRow(sender As Object, e As TView.DoubleClickValidRowEventArgs) Handles View.DoubleClickValidRow
		' A double-click hands over just the focused row, wrapped in a one-element array, even in
		' multi-select mode.
		Me.TrySub(Sub() DoUebernehmen(New Object() {View.GetFocusedRow()}), True, Nothing)
	End Sub


	Private Sub EnableBTN_UE()
		' Stops here unless IsLoadedFirstRuntime is set, so the button is not touched before the
		' load handler has created it.
		If IsLoadedFirstRuntime = False Then Exit Sub
		Dim EnableUebernehmen As Boolean = Me.View.DataSource IsNot Nothing
		' With AllowEmptySelection False, a bound grid and zero selected rows disables the button,
		' and one selected row enables it. With True, any bound data source enables it.
		If _ArgsIn.AllowEmptySelection = False Then
			EnableUebernehmen = EnableUebernehmen And View.SelectedRowsCount > 0
		End If
		BTN_Uebernehmen.Enabled = EnableUebernehmen
	End Sub

	Private _ArgsIn As MyArgsIn
	Private _ArgsOut As MyArgsOut
	Private BTN_Uebernehmen As BarButtonItem

	Private Sub DoUebernehmen(Rows As IEnumerable(Of Object))
		Dim Ae = New ClickedUebernommenEventArgs(Rows)
		RaiseEvent ClickedUebernommen(Me, Ae)
	End Sub

	''' <summary>
	''' The caller sets these before the form loads; InitView and the load handler read them only
	''' once.
	''' </summary>
	Public Class MyArgsIn : Inherits DorraLor.WinForms.Forms.FormsArgumentsIn
		Public Sub New()
		End Sub


		Public TypeOfRow As Type
		Public DataSource As System.Collections.ICollection
		Public ColumnNamesUse As IEnumerable(Of String) = Nothing
		Public ColumnNamesNotUse As IEnumerable(Of String) = Nothing
		Public Property AllowEmptySelection As Boolean = False
		Public Property MultiSelect As Boolean = False
		Public Property TextHeader As String = ""
		Public Property ShowInfoGroup As Boolean = True
	End Class

	Public Class MyArgsOut : Inherits DorraLor.WinForms.Forms.FormsArgumentsOut
		Public Sub New()
		End Sub
	End Class
End Class
End Namespace
