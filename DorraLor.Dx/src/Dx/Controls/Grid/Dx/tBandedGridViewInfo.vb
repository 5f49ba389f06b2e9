' Grid view info for the banded view that lowers the minimum row height by the owning view's
' ZeilenOffset setting; the constructor accepts only banded views, since DirectCast throws for
' others.
Namespace Dx.Controls.Grid.Dx
    Public Class tBandedGridViewInfo
        Inherits DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridViewInfo

        Public Sub New(ByVal gridView As DevExpress.XtraGrid.Views.Grid.GridView)
            MyBase.New(DirectCast(gridView, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView))
        End Sub

        Protected Overrides Function CalcMinRowHeight() As Integer
            Dim Me_view As DorraLor.Dx.Controls.Grid.tBandedGridView = DirectCast(Me.View, tBandedGridView)
            ' Example: a base minimum of 20 with ZeilenOffset 4 gives 16, and a negative offset
            ' raises it.
            Return MyBase.CalcMinRowHeight - Me_view._SettingsTRS.ZeilenOffset
        End Function

    End Class
End Namespace
