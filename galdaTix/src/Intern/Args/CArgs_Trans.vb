' Maps rectangles from blank coordinates into drawing pixels. Init_1x fixes the drawer, bounds,
' view, scale, blank and mirroring, and Init_Box sets the target box whose bottom-left corner
' becomes the pixel origin. Convert_Rect then writes each result to Converted_R. The side helpers
' turn an edge to match the same view.
Imports galdaTix.Intern.Geo
Imports IOptiObjects
Imports RensaBex.OptiObjects
Imports DorraLor.Extensions

Namespace Intern.Args
Class CArgs_Trans
    Private Draw As Drawer
    Public Bounds_BOX As New CMyRect
    Public Bound_GR As New CMyRect
    Private SB As SourceBlanc
    Private Scal As Single
    Friend Ansicht As EN.Ansicht
    Friend Spiegeln As Boolean
    Public Converted_R As New CMyRect
    ''' <summary>
    ''' Computed from the default box at construction; assigning Bounds_BOX directly leaves it
    ''' stale, which is why Init_Box refreshes it.
    ''' </summary>
    Private P0_PIX As PointF = Bounds_BOX.Get_Point_BL

    Sub Init_1x(Draw As Drawer, Bound_GR As CMyRect, Ansicht As EN.Ansicht, Scal As Single, SB As SourceBlanc, Spiegeln As Boolean)
        Me.Draw = Draw
        Me.Bound_GR = Bound_GR
        Me.Ansicht = Ansicht
        Me.Scal = Scal
        Me.SB = SB
        Me.Spiegeln = Spiegeln
    End Sub
    Sub Init_Box(Bounds_BOX As CMyRect)
        Me.Bounds_BOX = Bounds_BOX
        P0_PIX = Bounds_BOX.Get_Point_BL
    End Sub

    ''' <summary>
    ''' Works on a clone of Rf in a fixed order: width override, X mirror, rotation or Y mirror,
    ''' scale, then the move by P0_PIX, so the offset is applied after scaling.
    ''' </summary>
    Sub Convert_Rect(Rf As CMyRect, IsDim1 As Boolean, Optional AuchSpiegelnY As Boolean = True)
        Converted_R = Rf.Clone
        With Converted_R
            Dim MaxX As Double = SB.CalcWidth_Scaled
            ' For dimension 1 the width comes from the drawer, the right edge is stretched to it,
            ' and it becomes the mirror and rotation axis.
            If IsDim1 Then
                MaxX = Draw.SB_Width_Dim1_World
                Converted_R.X2 = MaxX.ToSingle
            End If
            If Spiegeln Then Converted_R.Spiegle_X(MaxX.ToSingle)
            ' In the lying view Y is always mirrored with MaxX. AuchSpiegelnY only affects the
            ' standing view.
            If Ansicht = EN.Ansicht.Liegend Then
                .Drehen90Re(MaxX.ToSingle)
                Converted_R.Spiegle_Y(MaxX.ToSingle)
            Else
                If AuchSpiegelnY Then _
                    Converted_R.Spiegle_Y(SB.CalcHeight_Scaled.ToSingle)
            End If
            .Scale_Bas0(Scal)
            .Move_Rel(P0_PIX.X, P0_PIX.Y)
        End With
    End Sub
    ''' <summary>
    ''' Liegend and IsRotated each add one clockwise step; with both, Bottom becomes Top.
    ''' </summary>
    Function Hole_Side_Mit_AL_toDraw(Side As SideEnum, IsRotated As Boolean) As SideEnum
        Dim Ret As SideEnum = Side
        If Ansicht = EN.Ansicht.Liegend Then Ret = Hole_Next_Side_Rechtsherum(Ret)
        If IsRotated Then Ret = Hole_Next_Side_Rechtsherum(Ret)
        Return Ret
    End Function
    Function Hole_Next_Side_Rechtsherum(Side As SideEnum) As SideEnum
        'Unten = 1
        'Rechts = 2
        'Oben = 4
        'Links = 8
        Select Case Side
            Case SideEnum.Bottom : Return SideEnum.Right
            Case SideEnum.Right : Return SideEnum.Top
            Case SideEnum.Top : Return SideEnum.Left
            Case SideEnum.Left : Return SideEnum.Bottom
            Case SideEnum.Bottom Or SideEnum.Right '3
        End Select
        ' Combined flags such as Bottom Or Right, and any other value, come back unchanged.
        Return Side
    End Function

End Class
End Namespace
