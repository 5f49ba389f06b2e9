' Geometry helpers for guillotine cuts: a snip whose Top and Bottom match is horizontal, with
' Width as its length and Top as its position; otherwise Height and Right are used.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsIGuillotineSnip

    <Extension> Public Function Get_Max_Length(Lst As IList(Of IGuillotineSnip)) As Double
        Dim Value As Double = 0
        For Each Snip In Lst
            If Value < Snip.Length Then Value = Snip.Length
        Next
        Return Value
    End Function

    <Extension> Public Function Length(Value As IGuillotineSnip) As Double
        If Value.IsHorizontal Then
            Return Value.Width
        Else
            Return Value.Height
        End If
    End Function

    <Extension> Public Function IsHorizontal(Value As IGuillotineSnip) As Boolean
        ' Rounding to 8 decimals ignores tiny float errors: Top 5.000000001 and Bottom 5 both
        ' become 5, so the snip counts as horizontal.
        Return Value.Top.R8 = Value.Bottom.R8
    End Function

    <Extension> Public Function AtPosition(Value As IGuillotineSnip) As Double
        If Value.IsHorizontal Then Return Value.Top
        Return Value.Right
    End Function

    <Extension> Public Sub Init_LTRB(Value As IGuillotineSnip, Box As IPosition, Left As Double, Top As Double, Right As Double, Bottom As Double, Level As Integer, Nr As Integer)
        Value.Box = Box
        Value.Init_LTRB(Left, Top, Right, Bottom)
        Value.Level = Level
        Value.Number = Nr
        ' Height must already be set by the four-value Init_LTRB; the test is an exact zero,
        ' unlike the rounded comparison in IsHorizontal.
        Value.Direction = If(Value.Height = 0, DirectionEnum.Horizontal, DirectionEnum.Vertical)
    End Sub


End Module
