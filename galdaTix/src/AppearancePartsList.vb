' Holds the appearance settings for a drawn parts list: font, masked text, header text, colour and
' border. Each is marked for DevExpress XtraSerializable persistence and shown as an expandable
' object in property grids. The constructor fills the startup values, and ToString builds the
' one-line summary the grid shows.
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing
Imports galdaTix.Base
Imports galdaTix.CO
Imports System.Drawing
Imports galdaTix.Helps

<Serializable>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearancePartsList
	Inherits PropertyChangedBaseDraw

	<Description("Schriftart")>
	<XtraSerializableProperty>
	Public Property Font As New SerializableFont

	<Description("der Text, in dem zu ersetzende Variablen in eckigen Klammern ersetzt werden mit dem Wert der Variable")>
	<DefaultValue("")>
	<Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
	<XtraSerializableProperty>
	Public Property Text_Masked As String

	<Description("der Text, in dem zu ersetzende Variablen in eckigen Klammern ersetzt werden mit dem Wert der Variable")>
	<DefaultValue("Teileliste")>
	<Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
	<XtraSerializableProperty>
	Public Property Text_Header As String


	<Description("Grösse der Schriftart in Points")>
	<XtraSerializableProperty>
	Public Property Color As Color

	<Description("Umrandung")>
	<XtraSerializableProperty>
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
	Public Property Border As New OptiBorder

	''' <summary>
	''' Starts with an 8-point Arial font, the shared grey frame colour from mCO and a border width
	''' of 0, so ToString adds no border part until a width above 0 is set.
	''' </summary>
	Sub New()
		Me.Font.Font = New System.Drawing.Font("Arial", 8)
		Me.Color = mCO.Color_GrauRahmen
		Me.Border.Width_Px = 0
	End Sub

	Public Overrides Function ToString() As String
		Dim C As String = Me.Text_Masked
		If Me.Border.Width_Px > 0 Then
			C = C & " Rand=" & Me.Border.Width_Px
		End If
		Return C
	End Function


End Class
