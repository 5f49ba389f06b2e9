Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsIPosition

    ''' <summary>
    ''' Method for calculation of Layout's Dimension 1
    ''' </summary>
    <Extension> Public Function Get_Total_Dim1(Of T As IPosition)(Lst As IEnumerable(Of T)) As Double
        ' Sums Height only. An empty list gives 0.
        Dim Value As Double = 0
        For Each Item In Lst
            Value += Item.Height
        Next
        Return Value
    End Function
    ''' <summary>
    ''' Method for calculation of Layout's Dimension 2
    ''' </summary>
    <Extension> Public Function Get_Total_Dim2(Of T As IPosition)(Lst As IEnumerable(Of T)) As Double
        ' Sums Width times Height, e.g. boxes 2x3 and 4x5 give 26.
        Dim Value As Double = 0
        For Each Item In Lst
            Value += Item.Area
        Next
        Return Value
    End Function


    ''' <summary>
    ''' Linke obere Ecke + Höhe und Breite
    ''' </summary>
    <Extension> Public Sub Init_LBWH(Pos As IPosition _
               , Left As Double _
               , Bottom As Double _
               , Width As Double _
               , Height As Double
               )
        With Pos
            .Left = Left
            ' The y axis grows upward, so Top is Bottom plus Height, e.g. Bottom 20 and Height 30
            ' give Top 50.
            .Top = Bottom + Height
            .Width = Width
            .Height = Height
        End With
        ' Makes Left the smaller x edge and Top the larger y edge. Width and Height become
        ' non-negative.
        Pos.Reihenfolge()
    End Sub
    ''' <summary>
    ''' Linke obere Ecke + Rechte untere Ecke
    ''' </summary>
    <Extension> Public Sub Init_LTRB(Pos As IPosition, Left As Double, Top As Double, Right As Double, Bottom As Double)
        Pos.Left = Left
        Pos.Top = Top
        ' Expects Right >= Left and Top >= Bottom. No reordering happens here, so swapped edges
        ' give a negative Width or Height. E.g. L10 T50 R30 B20 gives Width 20 and Height 30.
        Pos.Width = Right - Left
        Pos.Height = Top - Bottom
    End Sub

    <Extension> Public Sub Reihenfolge(Pos As IPosition)
        With Pos
            Dim L As Double = .Left, R As Double = Pos.Right
            FktAllg.Order(L, R)
            .Left = L
            .Width = R - L
            Dim B As Double = Pos.Bottom, T As Double = .Top
            FktAllg.Order(B, T)
            .Top = T
            .Height = T - B
        End With
    End Sub
    <Extension> Public Function Bottom(Value As IPosition) As Double
        Return Value.Top - Value.Height
    End Function
    <Extension> Public Function Right(Value As IPosition) As Double
        Return Value.Left + Value.Width
    End Function
    <Extension> Public Function Area(Value As IPosition) As Double
        Return Value.Height * Value.Width
    End Function

End Module
