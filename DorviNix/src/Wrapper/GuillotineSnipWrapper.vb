' Read-only display view of a GuillotineSnip. Every property reads the wrapped snip on each
' access, so the row reflects later changes to it. The ColumnInfoFromReference attributes take
' each column's info from the same-named snip member, and the Description attribute supplies the
' caption.
Namespace Wrapper
<System.ComponentModel.Description("Schnitte")>
Public Class GuillotineSnipWrapper

	''' <summary>
	''' Set once in the constructor and must not be Nothing, because no getter guards against it.
	''' </summary>
	Private ReadOnly GuillotineSnip As RensaBex.OptiObjects.GuillotineSnip

	Sub New(GuillotineSnip As RensaBex.OptiObjects.GuillotineSnip)
		Me.GuillotineSnip = GuillotineSnip
	End Sub

	''' <summary>
	''' NameOf ties each attribute to the snip member, so renaming that member breaks compilation
	''' here instead of leaving a stale name.
	''' </summary>
	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Id))>
	Public ReadOnly Property Id As Integer
		Get
			Return GuillotineSnip.Id
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Left))>
	Public ReadOnly Property Left As Double
		Get
			Return GuillotineSnip.Left
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Right))>
	Public ReadOnly Property Right As Double
		Get
			Return GuillotineSnip.Right
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Top))>
	Public ReadOnly Property Top As Double
		Get
			Return GuillotineSnip.Top
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Bottom))>
	Public ReadOnly Property Bottom As Double
		Get
			Return GuillotineSnip.Bottom
		End Get
	End Property

	''' <summary>
	''' Height and Width are passed through as stored, not computed from the edge values here.
	''' </summary>
	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Height))>
	Public ReadOnly Property Height As Double
		Get
			Return GuillotineSnip.Height
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Width))>
	Public ReadOnly Property Width As Double
		Get
			Return GuillotineSnip.Width
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Level))>
	Public ReadOnly Property Level As Integer
		Get
			Return GuillotineSnip.Level
		End Get
	End Property

	''' <summary>
	''' The enum type comes from IOptiObjects, not from the wrapped class.
	''' </summary>
	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Direction))>
	Public ReadOnly Property Direction As IOptiObjects.DirectionEnum
		Get
			Return GuillotineSnip.Direction
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.NumberOnPackage))>
	Public ReadOnly Property NumberOnPackage As Integer
		Get
			Return GuillotineSnip.NumberOnPackage
		End Get
	End Property
	''' <summary>
	''' Start and Length are forwarded unchanged; this wrapper does not derive them from Left,
	''' Right, Top or Bottom.
	''' </summary>
	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Start))>
	Public ReadOnly Property Start As Double
		Get
			Return GuillotineSnip.Start
		End Get
	End Property
	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.GuillotineSnip), NameOf(RensaBex.OptiObjects.GuillotineSnip.Length))>
	Public ReadOnly Property Length As Double
		Get
			Return GuillotineSnip.Length
		End Get
	End Property


	''' <summary>
	''' Display text is whatever the snip produces, so lists showing the wrapper match the snip's
	''' own text.
	''' </summary>
	Public Overrides Function ToString() As String
		Return GuillotineSnip.ToString()
	End Function
End Class
End Namespace
