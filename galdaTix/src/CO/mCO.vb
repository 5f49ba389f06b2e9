' Module-wide drawing values: X/Y offsets, a rounding digit count and a fixed grey frame color.
Namespace CO
    Friend Module mCO

        Friend dXdazu As Integer = 1
        Friend dYdazu As Integer = 1

    Public Const RoundDigits = 6

        Friend ReadOnly Property Color_GrauRahmen As System.Drawing.Color
            Get
                ' Each read builds a new Color from this packed ARGB integer.
                Return System.Drawing.Color.FromArgb(-13553359)
            End Get
        End Property

    End Module
End Namespace
