' Holds straight line segments. CLine keeps two end points and derives horizontality, deltas and
' length from them. OptiLine is a list of CLine, where Add_Line creates, stores and returns a
' segment.
Imports System.Drawing
Imports System.ComponentModel

Imports DevExpress.Utils.Serializing
Imports galdaTix.Base

Namespace Base
	<Serializable>
	<TypeConverter(GetType(UniversalCollectionTypeConverter))>
	Public Class OptiLine
		Inherits List(Of CLine)

		Public Shadows Function Add_Line(P1 As PointF, P2 As PointF) As CLine
			Dim C As New CLine(P1, P2)
			Me.Add(C)
			Return C
		End Function

	End Class

	<Serializable>
	<TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class CLine

		Public P1 As PointF
		Public P2 As PointF

		Sub New()

		End Sub

		Sub New(P1 As PointF, P2 As PointF)
			Me.P1 = P1
			Me.P2 = P2
		End Sub

		Public Sub Init(P1 As PointF, P2 As PointF)
			Me.P1 = P1
			Me.P2 = P2
		End Sub

		Public Sub Init(X1 As Single, Y1 As Single, X2 As Single, Y2 As Single)
			Me.P1 = New PointF(X1, Y1)
			Me.P2 = New PointF(X2, Y2)
		End Sub

		Public ReadOnly Property IsHor As Boolean
			Get
				' This is an exact float comparison, so a line whose Y values differ only by
				' rounding is not horizontal.
				Return P1.Y = P2.Y
			End Get
		End Property

		Public ReadOnly Property DX As Double
			Get
				Return P2.X - P1.X
			End Get
		End Property

		Public ReadOnly Property DY As Double
			Get
				Return P2.Y - P1.Y
			End Get
		End Property

		Public ReadOnly Property Length As Double
			Get
				Dim deltaX As Double = Me.DX
				Dim deltaY As Double = Me.DY
				' Example: P1 (0, 0) and P2 (3, 4) give DX 3, DY 4 and a length of 5.
				Return Math.Sqrt(deltaX * deltaX + deltaY * deltaY)
			End Get
		End Property

		Public Function Clone() As CLine
			' PointF is a structure, so the shallow copy gets its own end points, and moving them
			' leaves the original alone.
			Return Me.MemberwiseClone
		End Function


		Public Overrides Function ToString() As String
			Return Me.P1.ToString & " - " & Me.P2.ToString
		End Function

	End Class

End Namespace
