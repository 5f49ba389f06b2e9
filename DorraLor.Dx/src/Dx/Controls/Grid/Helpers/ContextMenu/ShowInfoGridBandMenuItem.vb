' Adds a context-menu entry for a band of a banded grid. Its nested Action, handed to the base
' class, opens the property viewer on the band itself, owned by the band's grid control and titled
' with the band caption.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.BandedGrid

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ShowInfoGridBandMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridBand As GridBand)
        MyBase.New(New Action(GridBand), $"Band '{GridBand.Caption}'", Bitmaps.GroupBy_16, False, True)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridBand As GridBand
        Public Sub New(ByVal GridBand As GridBand)
            Me.GridBand = GridBand

        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            WinForms.Forms.fShowProps.Show_Props(GridBand, GridBand.View.GridControl, $"Info Band '{GridBand.Caption}'", False)
        End Sub
    End Class
End Class
End Namespace
