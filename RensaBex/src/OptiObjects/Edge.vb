Namespace OptiObjects

    ''' <summary>
    ''' A corner of a Position (Position.Get_PointF).
    ''' </summary>
    Public Enum Edge
        TopLeft
        TopRight
        BottomLeft
        BottomRight
    End Enum

End Namespace
