' Describes trim positions, which are rectangles tied to one side of the sheet. TrimPositionsList
' collects them and accepts only non-empty rectangles, and TrimPosition extends Position with a
' SideEnum and can yield its edge line. PointDouble and SizeDouble hold pairs of doubles that
' convert to drawing types, and IdHelper hands out running ids for packages and result positions.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports IOptiObjects
Imports RensaBex.OptiObjects

Namespace Helpers

    <Serializable>
    <TypeConverter(GetType(RensaBex.TypeConverter.UniversalCollectionTypeConverter))>
    <Description("Anschnittpositionen")>
    Public Class TrimPositionsList
        Inherits List(Of TrimPosition)

        ''' <summary>
        ''' Adds the position only when both Width and Height are greater than zero; a zero or
        ''' negative size is dropped without notice.
        ''' </summary>
        Public Sub Add_A_GT0(ByVal TrimPosition As TrimPosition)
            With TrimPosition
                If .Width > 0 Then
                    If .Height > 0 Then
                        Me.Add(TrimPosition)
                    End If
                End If
            End With
        End Sub

        Public Overrides Function ToString() As String
            ' The count is returned as its decimal text through implicit conversion.
            Return Me.Count
        End Function

    End Class

    <Serializable>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    <Description("Anschnittposition")>
    Public Class TrimPosition
        Inherits RensaBex.OptiObjects.Position

        Public Sub New()
            'nothig init
        End Sub

        Public Sub New(ByVal Position As IOptiObjects.SideEnum, Optional ByVal Left As Double = 0, Optional ByVal Top As Double = 0, Optional ByVal Right As Double = 0, Optional ByVal Bottom As Double = 0)
            ' Init_LTRB is called through IPosition and takes Left, Top, Right, Bottom, which
            ' differs from the CMargins order Left, Right, Top, Bottom.
            DirectCast(Me, IOptiObjects.IPosition).Init_LTRB(Left, Top, Right, Bottom)
            Me.Position = Position
        End Sub

        <Description("Position")>
        Public Property Position() As IOptiObjects.SideEnum

        Public Overrides Function ToString() As String
            Return String.Format("{0}, {1}", MyBase.ToString, Me.Position.ToString)
        End Function

        Public Function Clone() As TrimPosition
            ' Makes a deep copy through the inherited CloneDeep and casts it back, so callers keep
            ' the TrimPosition type.
            Return DirectCast(Me.CloneDeep, TrimPosition)
        End Function

        ''' <summary>
        ''' Scaled oder Unscaled beschreibt, ob die bereits skalierten Holes aus holes_Unscaled
        ''' erstellt werden. Bei einer neu Skalierung. der Sheets sind alle Holes
        ''' von neuem zu ergänzen, da diese auch skaliert sind.
        ''' </summary>
        Public Function Hole_Line(ByVal Scaled As Boolean) As CLine
            ' The line is chosen by the side stored in Position; Scaled is passed through
            ' unchanged.
            Return GetLine(Me.Position, Scaled)
        End Function

    End Class

    <Serializable()> _
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class PointDouble

        Public Sub New()
        End Sub

        Public Sub New(ByVal Width As Double, ByVal Height As Double)
            Me.Width = Width
            Me.Height = Height
        End Sub

        Public Property Width() As Double
        Public Property Height() As Double

        Public Function ToPointF() As System.Drawing.PointF
            Return New System.Drawing.PointF(x:=Me.Width, y:=Me.Height)
        End Function

        Public Function ToPoint() As System.Drawing.Point
            ' CInt rounds to the nearest integer with ties to even, so 2.5 gives 2 and 3.5 gives
            ' 4; Width becomes X and Height becomes Y.
            Return New Point(X:=CInt(Me.Width), Y:=CInt(Me.Height))
        End Function

    End Class

    <Serializable()> _
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class SizeDouble

        Public Sub New()
        End Sub

        Public Sub New(ByVal Width As Double, ByVal Height As Double)
            Me.Width = Width
            Me.Height = Height
        End Sub

        Public Property Width() As Double
        Public Property Height() As Double

        Public Function ToSizeF() As System.Drawing.SizeF
            Return New System.Drawing.SizeF(Me.Width, Me.Height)
        End Function

        Public Function ToSize() As System.Drawing.Size
            ' Rounds like ToPoint; values outside the Integer range throw OverflowException.
            Return New System.Drawing.Size(Width:=CInt(Me.Width), Height:=CInt(Me.Height))
        End Function

    End Class

    Friend Class IdHelper

        ''' <summary>
        ''' Both counters start at StartId and then advance independently of each other.
        ''' </summary>
        Public Sub New(ByVal StartId As Integer)
            MyBase.New()
            IdPackage = StartId
            IdResultPosition = StartId
        End Sub

        ''' <summary>
        ''' Writes the current id into Value and then increments it: with StartId 1, the first call
        ''' yields 1 and the next yields 2.
        ''' </summary>
        Public Sub SetIdPackage(ByRef Value As Integer)
            Value = Me.IdPackage
            IdPackage += 1
        End Sub

        Public Sub SetIdResultPosition(ByRef Value As Integer)
            Value = Me.IdResultPosition
            Me.IdResultPosition += 1
        End Sub

        Public Property IdPackage As Integer
        Public Property IdResultPosition As Integer

    End Class

End Namespace
