' Saves a SplitContainer's bounds and splitter distance and puts them back.
Namespace Infos
    <Serializable>
    Public Class PropsToSaveSplitContainer
        Inherits PropsToSave

        Public Property Bounds() As Drawing.Rectangle
        Public Property SplitterDistance() As Integer

        Protected Overrides Sub DoComponentFrom(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As System.ComponentModel.Component)
            Dim SplitContainer As SplitContainer = DirectCast(Component, SplitContainer)
            SplitterDistance = SplitContainer.SplitterDistance
            Bounds = SplitContainer.Bounds
        End Sub
        Protected Overrides Sub DoComponentTo(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As System.ComponentModel.Component)
            Dim SplitContainer As SplitContainer = DirectCast(Component, SplitContainer)
            ' Bounds is set before SplitterDistance because the distance is checked against the
            ' container's current size, which would otherwise still be the old one.
            SplitContainer.Bounds = Bounds
            SplitContainer.SplitterDistance = SplitterDistance
        End Sub
    End Class
End Namespace
