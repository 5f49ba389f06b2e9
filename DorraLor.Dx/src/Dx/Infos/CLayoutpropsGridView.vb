' Saves and restores the band layout of a DevExpress banded grid view. The layout is held in a
' tree of serializable CBand objects keyed by band name. On save, the base grid-view layout is
' captured first and then every band, with its children, is copied into CBands. On restore, bands
' are applied before the base layout, matched by name so that unmatched view bands are left
' unchanged.
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.Infos
Imports System.ComponentModel
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports System.Runtime.CompilerServices

Namespace Dx.Infos
''' <summary>
''' Extends the grid-view layout with a lazily created band list that is filled from, and applied
''' back to, a BandedGridView.
''' </summary>
<Serializable()>
Public Class CLayoutPropsBandedGridView
	Inherits CLayoutPropsGridView
	Private mBands As CBands
	Public ReadOnly Property Bands() As CBands
		Get
			If mBands Is Nothing Then mBands = New CBands
			Return mBands
		End Get
	End Property


	Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As ComponentModel.Component)
		MyBase.DoComponentFrom(UseComponent, Component)
		' Component is assumed to be a BandedGridView; the implicit conversion fails for any other
		' component.
		Dim BandedView As BandedGridView = Component
		Bands.FromBandsDx(BandedView.Bands)
	End Sub

	Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As ComponentModel.Component)
		Dim BandedView As BandedGridView = Component
		' Bands are restored before the base class applies its own layout, the reverse of the save
		' order.
		Bands.ToBandsDx(BandedView.Bands)
		MyBase.DoComponentTo(UseComponent, Component)
	End Sub
End Class


<Serializable()>
Public Class CBands
	Inherits List(Of CBand)
	''' <summary>
	''' Appends one CBand per view band without clearing the list first, then lets each band copy
	''' itself and recurse into its children.
	''' </summary>
	Friend Sub FromBandsDx(BandsDx As GridBandCollection)
		For Each dxBand As GridBand In BandsDx
			Dim Band As New CBand
			Add(Band)
			Band.FromBandDx(dxBand)
		Next
	End Sub
	''' <summary>
	''' Walks the view's bands and restores each from the stored band of the same name. View bands
	''' with no stored match are not touched, and stored bands missing from the view are ignored.
	''' </summary>
	Friend Sub ToBandsDx(BandsDx As GridBandCollection)
		For Each dxBand As GridBand In BandsDx
			Dim Band As CBand = Me(dxBand.Name)
			If Band IsNot Nothing Then
				Band.ToBandDx(dxBand)
			End If
		Next
	End Sub
	''' <summary>
	''' Linear search where the first match wins for duplicate names; returns Nothing when no band
	''' has the name.
	''' </summary>
	Default Public ReadOnly Property ItemByName(ByVal Name As String) As CBand
		Get
			For Each itm As CBand In Me
				If itm.Name = Name Then Return itm
			Next
			Return Nothing
		End Get
	End Property
End Class

<Serializable()>
Public Class CBand
	Private mChildren As CBands
	Public ReadOnly Property Children() As CBands
		Get
			If mChildren Is Nothing Then mChildren = New CBands
			Return mChildren
		End Get
	End Property


	Public Property Columns() As String()
	Public Property Fixed As FixedStyle
	Public Property Index As Integer
	Public Property Name As String
	Public Property Caption As String
	Public Property VisibleIndex As Integer
	Public Property Visible() As Boolean
	Public Property Width() As Integer


	''' <summary>
	''' Same-named properties are copied from the view band, except Columns, which is replaced by
	''' the names of the band's columns.
	''' </summary>
	Friend Sub FromBandDx(BandDx As GridBand)
		Dim NichtUebernehmen As String() = {"Columns"}
		Dim uebn As List(Of String) = FktClasses.UebernehmeGleichnamigeProperties(BandDx, Me, NichtUebernehmen)
		Me.Columns = {}
		For Each Column As BandedGridColumn In BandDx.Columns
			Me.Columns.Add_New(Column.Name)
		Next
		If BandDx.HasChildren Then
			Children.FromBandsDx(BandDx.Children)
		End If
	End Sub
	Friend Sub ToBandDx(BandDx As GridBand)
		Dim NichtUebernehmen As String() = {"Columns"}
		' Columns is excluded here as well and is never written back, so restoring does not move
		' columns between bands.
		Dim uebn As List(Of String) = FktClasses.UebernehmeGleichnamigeProperties(Me, BandDx, NichtUebernehmen)
		If BandDx.HasChildren Then
			Children.ToBandsDx(BandDx.Children)
		End If
	End Sub
	Public Overrides Function ToString() As String
		' For Name "Kopf" and VisibleIndex 2 this yields "Kopf, V=2".
		ToString = Name
		ToString &= ", V=" & VisibleIndex
	End Function
End Class

End Namespace
