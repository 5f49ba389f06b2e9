' Collects the page-to-border spacing, either as one value for all sides or as separate left, top,
' right and bottom values. It also holds the border's colour and pixel width. Everything is
' persisted via XtraSerializable and edited as an expandable object.
Imports System.Drawing
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing
Imports galdaTix.Base

Namespace Base
	<Serializable>
	<TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class OptiOffset
		Inherits PropertyChangedBaseDraw

		<Description("Abstand Umrandung zum Bildrand (für alle Seiten)")>
		<XtraSerializableProperty>
		<DefaultValue(0)>
		Public Property Offset_Page_to_Border_All_Sides As Integer

		<Description("links")>
		<XtraSerializableProperty>
		<DefaultValue(0)>
		Public Property Left As Integer

		<XtraSerializableProperty>
		<DefaultValue(0)>
		Public Property Top As Integer

		<XtraSerializableProperty>
		<DefaultValue(0)>
		Public Property Right As Integer

		<XtraSerializableProperty>
		<DefaultValue(0)>
		Public Property Bottom As Integer


		<Description("Umrandung")>
		<XtraSerializableProperty>
		Public Property Border As New OptiBorder

		''' <summary>
		''' Border width starts at 0, so a new offset has no border width until Init or the grid
		''' sets one.
		''' </summary>
		Public Sub New()
			Me.Border.Width_Px = 0
		End Sub

		''' <summary>
		''' Sets all values in one call; the border colour and width go into the existing Border
		''' object rather than a new one.
		''' </summary>
		Public Sub Init(Offset_Page_to_Border_All_Sides As Integer, Left As Integer, Top As Integer, Right As Integer, Bottom As Integer, BorderColor As Color, BorderWidth_Pix As Integer)
			Me.Offset_Page_to_Border_All_Sides = Offset_Page_to_Border_All_Sides
			Me.Left = Left
			Me.Top = Top
			Me.Right = Right
			Me.Bottom = Bottom
			Me.Border.Color = BorderColor
			Me.Border.Width_Px = BorderWidth_Pix
		End Sub

		Public Overrides Function ToString() As String
			Return ""
		End Function

	End Class
End Namespace
