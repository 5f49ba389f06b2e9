' Shows import templates (ImportVorlage) in an editable grid bound to one collection from the
' hosting form's session. When the handle is first created, InitView builds the columns and the
' navigator buttons. On first load the grid gets its data and allows editing, with the new-item
' row at the bottom. The two copy buttons clone the focused template, with or without detail data,
' then save it and focus it.
#Region "Imports"

Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.Xpo
Imports DorraLor.Dx
Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Controls.NavBar
Imports DorraLor.Extensions
Imports DorviNix.Controls.Base
Imports DorviNix.DatenXpo
Imports DorviNix.Forms
Imports RensaBex
Imports DorraLor.Xpo.Helpers

#End Region

Namespace Controls
Friend Class UcImportVorlageLst


#Region "Initialisieren"

	Public Sub New()
		InitializeComponent()
	End Sub


	Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
		InitView()
	End Sub


	Private Sub Me_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
		GrdVorlage.DataSource = ImportVorlageColl
		GvVorlage.Init_Allow(True, True, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom, True, False)
	End Sub

#End Region

#Region "Properties"

	Friend ReadOnly Property FormImportVorlage As ImportVorlageForm
		Get
			' Depends on the control sitting inside an ImportVorlageForm, because Session and the
			' collection are reached through it.
			Return FindForm()
		End Get
	End Property


	Friend ReadOnly Property Session As Session
		Get
			Return FormImportVorlage.Session
		End Get
	End Property


	Friend ReadOnly Property ImportVorlageColl As XPCollection(Of ImportVorlage)
		Get
			' Built once on first access and then cached, so the grid and the copy handler share
			' the same collection.
			If _ImportVorlageColl Is Nothing Then _ImportVorlageColl = Session.CreateXpCollection(Of ImportVorlage)(True)
			Return _ImportVorlageColl
		End Get
	End Property
	Private _ImportVorlageColl As XPCollection(Of ImportVorlage)


	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public ReadOnly Property DrFocused As ImportVorlage
		Get
			Return GvVorlage.GetFocusedRow
		End Get
	End Property

#End Region

#Region "NavigationBar"

	Public Sub InitView()

		Dim Infos = GvVorlage.PopulateGridColumnsFromColumnInfos(Of ImportVorlage)(Nothing, Nothing)

		With NavVorlage
			.Control = GvVorlage
			._Add_NavButtonAddNew("BtnAddNew", "neue Zeile erzeugen", -1, Nothing, False, BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.Immer, Nothing)
			._Add_BTN_Copy2("COPY", "Kopieren", "COPYDET", "Kopieren mit Detaildaten", 1, Nothing, False)
			._Add_NavButtonDelete("BtnDeleteCurrentItem", "markierte Zeilen löschen", -1, Nothing, False, BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.WennZeileMarkiert, Nothing)
			._Add_NavButtonDeleteAll("BtnDeleteAllItems", "alle Zeilen löschen", -1, Nothing, False, BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.Immer, Nothing)
		End With

	End Sub


	Private Sub NavVorlage_ItemClick(sender As Object, e As ItemClickEventArgs) Handles NavVorlage.ItemClick
		Me.TrySub1(AddressOf DoItemClick, e, True, Nothing)
	End Sub


	Private Sub DoItemClick(e As ItemClickEventArgs)

		' "COPY" clones only the template itself, while "COPYDET" also passes its details to
		' CloneHelper.
		Select Case e.Item.Name

			Case "COPY" : DoCopyStdXpo(False)
			Case "COPYDET" : DoCopyStdXpo(True)

		End Select

	End Sub


	Private Sub DoCopyStdXpo(MitDetails As Boolean)

		Dim dr = DrFocused
		' With no focused row, for example in an empty grid, nothing is copied.
		If dr Is Nothing Then Exit Sub

		' The clone is created in the source row's own session, so it can join ImportVorlageColl.
		Dim Clone = New CloneHelper(dr.Session, MitDetails).Clone(dr)
		ImportVorlageColl.Add(Clone)
		Clone.Save()

		' FindRow gives -1 when the clone has no visible row, and then focus stays where it was.
		Dim Pos = GvVorlage.FindRow(Clone)
		If Pos > -1 Then GvVorlage.FocusedRowHandle = Pos

	End Sub


#End Region

End Class
End Namespace
