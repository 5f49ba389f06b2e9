' Defines layout settings for the overview drawing of packing patterns: spacing in millimetres, a
' border around each pattern and one around all of them, and a maximum width for the
' one-dimensional case. AppearanceOverview_Base holds the shared borders and offsets, and
' AppearanceOverview_Dim1 and AppearanceOverview_Dim2 extend it. AppearanceDetail_Dim1 stands
' alone with its own width limit. Every setter passes the field, the new value and the property
' name to SetValue. Both border properties create an OptiBorder on first read, so they never
' return Nothing.
Imports System.ComponentModel
Imports galdaTix.CO

Namespace Base
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceDetail_Dim1
	Inherits PropertyChangedBaseDraw

	''' <summary>
	''' Maximum width in mm for one bar. The constructor sets it to 30, the same value as its
	''' DefaultValue attribute.
	''' </summary>
	Private _Width_Maximal_For_Package As Single

	Public Sub New()
		_Width_Maximal_For_Package = 30.0F
	End Sub

	<Description("Maximale Breite für eine Stange in mm"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	DefaultValue(30.0F)>
	Public Property Width_Maximal_For_Package As Single
		Get
			Return _Width_Maximal_For_Package
		End Get
		Set(value As Single)
			SetValue(_Width_Maximal_For_Package, value, "Width_Maximal_For_Package")
		End Set
	End Property



	Public Overrides Function ToString() As String
		Return ""

	End Function

End Class

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceOverview_Base
	Inherits PropertyChangedBaseDraw

	Private _Border_for_every_Package As OptiBorder
	Private _Border_Total As OptiBorder
	Private _Offset_Packages As Single
	Private _Offset_Border_To_Page As Single
	Private _Offset_Border_To_Packages As Single

	Public Sub New()
		' Reading Border_Total first creates an OptiBorder with the standard color and width 1.
		' Init then replaces both values, so the outer border starts at width 0 in
		' mCO.Color_GrauRahmen. Border_for_every_Package keeps its lazy default until it is first
		' read.
		Border_Total.Init(mCO.Color_GrauRahmen, 0)
		_Offset_Packages = 1.0F
		_Offset_Border_To_Page = 1.0F
		_Offset_Border_To_Packages = 1.0F
	End Sub

	<Description("Randeinstellungen für jedes Packmuster"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
	Public Property Border_for_every_Package As OptiBorder
		Get
			' Created on first read, so callers can set sub-properties without a null check. If
			' the property is set to Nothing, the next read replaces it with a fresh default
			' border.
			If _Border_for_every_Package Is Nothing Then _Border_for_every_Package = New OptiBorder
			Return _Border_for_every_Package
		End Get
		Set(value As OptiBorder)
			SetValue(_Border_for_every_Package, value, "Border_for_every_Package")
		End Set
	End Property

	<Description("Randeinstellungen um alle Packmuster"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
	Public Property Border_Total As OptiBorder
		Get
			If _Border_Total Is Nothing Then _Border_Total = New OptiBorder
			Return _Border_Total
		End Get
		Set(value As OptiBorder)
			SetValue(_Border_Total, value, "Border_Total")
		End Set
	End Property


	<Description("Abstand der Packmuster untereinander in mm"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	DefaultValue(1.0F)>
	Public Property Offset_Packages As Single
		Get
			Return _Offset_Packages
		End Get
		Set(value As Single)
			SetValue(_Offset_Packages, value, "Offset_Packages")
		End Set
	End Property

	<Description("Abstand Umrandung zum Bildrand in mm"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	DefaultValue(1.0F)>
	Public Property Offset_Border_To_Page As Single
		Get
			Return _Offset_Border_To_Page
		End Get
		Set(value As Single)
			SetValue(_Offset_Border_To_Page, value, "Offset_Border_To_Page")
		End Set
	End Property

	<Description("Abstand Umrandung zu den Packmustern in mm (nur wenn Border.Widht>0)"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	DefaultValue(1.0F)>
	Public Property Offset_Border_To_Packages As Single
		Get
			Return _Offset_Border_To_Packages
		End Get
		Set(value As Single)
			SetValue(_Offset_Border_To_Packages, value, "Offset_Border_To_Packages")
		End Set
	End Property


	Public Overrides Function ToString() As String
		Return ""

	End Function

End Class

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceOverview_Dim1
	Inherits AppearanceOverview_Base

	''' <summary>
	''' This field is separate from AppearanceDetail_Dim1's field of the same name, and its overview
	''' default is 25 mm rather than 30.
	''' </summary>
	Private _Width_Maximal_For_Package As Single
	Private _Center_Packages As Boolean

	''' <summary>
	''' The base constructor runs first, so the borders and the three 1 mm offsets are already set
	''' when these two values are assigned.
	''' </summary>
	Public Sub New()
		_Width_Maximal_For_Package = 25.0F
		_Center_Packages = True
	End Sub

	<Description("Maximale Breite für eine Stange in mm"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	DefaultValue(25.0F)>
	Public Property Width_Maximal_For_Package As Single
		Get
			Return _Width_Maximal_For_Package
		End Get
		Set(value As Single)
			SetValue(_Width_Maximal_For_Package, value, "Width_Maximal_For_Package")
		End Set
	End Property


	<Description("Maximale Breite für eine Stange in mm"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	DefaultValue(True)>
	Public Property Center_Packages As Boolean
		Get
			Return _Center_Packages
		End Get
		Set(value As Boolean)
			SetValue(_Center_Packages, value, "Center_Packages")
		End Set
	End Property


	Public Overrides Function ToString() As String
		Return ""
	End Function

End Class

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceOverview_Dim2
	Inherits AppearanceOverview_Base

	Public Sub New()
		' Runs after the base constructor has already done the same Init. The outer border
		' therefore ends at width 0 in mCO.Color_GrauRahmen.
		Border_Total.Init(mCO.Color_GrauRahmen, 0)
	End Sub

	Public Overrides Function ToString() As String
		Return ""
	End Function

End Class
End Namespace
