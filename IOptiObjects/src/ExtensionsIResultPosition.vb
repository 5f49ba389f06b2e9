' Sets up a result rectangle together with its rotation flag and compares two results field by
' field, with all five fields required to match.
Imports System.Runtime.CompilerServices
Imports System.Reflection

Public Module ExtensionsIResultPosition

    <Extension> Public Sub Init_LTRB(Pos As IResultPosition _
             , Left As Double _
             , Top As Double _
             , Right As Double _
             , Bottom As Double _
             , IsRotated As Boolean _
             )

        Pos.Init_LTRB(Left, Top, Right, Bottom)
        Pos.IsRotated = IsRotated
    End Sub

    <Extension> Public Function Is_Equals_To(P1 As IResultPosition, P2 As IResultPosition) As Boolean
        ' Exact Double comparison with no rounding, so a Top of 0.30000000000000004 and a Top of
        ' 0.3 count as different.
        If P1.Top <> P2.Top Then Return False
        If P1.Left <> P2.Left Then Return False
        If P1.Width <> P2.Width Then Return False
        If P1.Height <> P2.Height Then Return False
        If P1.IsRotated <> P2.IsRotated Then Return False
        Return True
    End Function


End Module
