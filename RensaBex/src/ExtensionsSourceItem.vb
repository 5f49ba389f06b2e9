Imports System.Drawing
Imports System.Runtime.CompilerServices

''' <summary>
''' Extension methods on Base.SourceItem turn its raw fields into drawing and layout values: a
''' color, a margins object, the larger or smaller of its stored and calculation sizes, and a list
''' of trim strips. GetSizeMax and GetSizeMin pair the per-axis max and min methods. GeTrimPositions
''' places the item at its left and bottom trims and cuts four side strips around it.
''' </summary>
Public Module ExtensionsSourceItem
    <Extension()>
    Public Function GetColor(Value As Base.SourceItem) As Color
        ' ColorInt is read as one packed 32-bit ARGB value.
        Return Color.FromArgb(Value.ColorInt)
    End Function
    <Extension()>
    Public Function GetMargins(It As Base.SourceItem) As Helpers.CMargins
        ' Arguments go in left, right, top, bottom order.
        Return New Helpers.CMargins(It.TrimLeft, It.TrimRight, It.TrimTop, It.TrimBottom)
    End Function
    <Extension()>
    Public Function GetWidthMax(It As Base.SourceItem) As Double
        ' Example: Width 100 and CalculationWidth 120 give 120 here, and GetWidthMin gives 100.
        Return Math.Max(It.Width, It.CalculationWidth)
    End Function
    <Extension()>
    Public Function GetHeightMax(It As Base.SourceItem) As Double
        Return Math.Max(It.Height, It.CalculationHeight)
    End Function
    <Extension()>
    Public Function GetWidthMin(It As Base.SourceItem) As Double
        Return Math.Min(It.Width, It.CalculationWidth)
    End Function
    <Extension()>
    Public Function GetHeightMin(It As Base.SourceItem) As Double
        Return Math.Min(It.Height, It.CalculationHeight)
    End Function
    <Extension()>
    Public Function GetSizeMax(It As Base.SourceItem) As Helpers.SizeDouble
        ' Each axis is chosen on its own, so the width can come from the calculation size while
        ' the height comes from the stored size.
        Return New Helpers.SizeDouble(It.GetWidthMax(), It.GetHeightMax())
    End Function
    <Extension()>
    Public Function GetSizeMin(It As Base.SourceItem) As Helpers.SizeDouble
        Return New Helpers.SizeDouble(It.GetWidthMin(), It.GetHeightMin())
    End Function
    <Extension()>
    Public Function GeTrimPositions(It As Base.SourceItem) As Helpers.TrimPositionsList
        Dim margins = It.GetMargins
        Dim pos As New OptiObjects.Position
        ' The item's own Width and Height start after the left and bottom trims.
        pos.Init_LBWH(It.TrimLeft, It.TrimBottom, It.Width, It.Height)
        Dim lst As New Helpers.TrimPositionsList
        ' The left and bottom entries use the trim offsets, while right and top use the
        ' calculation sizes, so the two size kinds must stay consistent.
        lst.Add_A_GT0(New Helpers.TrimPosition(IOptiObjects.SideEnum.Left, Right:=pos.Left, Top:=It.CalculationHeight))
        ' The right strip starts at the item's right edge and ends at CalculationWidth, over the
        ' full calculation height.
        lst.Add_A_GT0(New Helpers.TrimPosition(IOptiObjects.SideEnum.Right, Right:=It.CalculationWidth, Top:=It.CalculationHeight, Left:=pos.Right))
        ' The top strip starts above the item and spans the full calculation width.
        lst.Add_A_GT0(New Helpers.TrimPosition(IOptiObjects.SideEnum.Top, Bottom:=pos.Top, Right:=It.CalculationWidth, Top:=It.CalculationHeight))
        ' Only the top edge is given here, at the item's bottom edge.
        lst.Add_A_GT0(New Helpers.TrimPosition(IOptiObjects.SideEnum.Bottom, Right:=It.CalculationWidth, Top:=pos.Bottom))
        Return lst
    End Function

End Module
