' Holds a serializable snapshot of a component's layout: ComponentFrom copies state out of a
' component through DoComponentFrom, and ComponentTo writes it back through DoComponentTo. Only
' restoring raises GlobalEvents: OnLayoutRestoring first, then OnLayoutRestored after the write.
Imports System.ComponentModel
Namespace Infos
    <Serializable>
    Public MustInherit Class PropsToSave
        Protected Sub New()
        End Sub
        Protected MustOverride Sub DoComponentTo(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As ComponentModel.Component)
        Protected MustOverride Sub DoComponentFrom(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As ComponentModel.Component)

        Public Sub ComponentTo(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As ComponentModel.Component)
            Dim Args As GlobalEvents.LayoutRestoringEventArgs = GlobalEvents.OnLayoutRestoring(Me, UseComponent, Component)
            ' A cancelled restore skips both the write and the OnLayoutRestored notification.
            If Args.Cancel Then Exit Sub
            DoComponentTo(UseComponent, Component)
            GlobalEvents.OnLayoutRestored(Me, UseComponent, Component)
        End Sub
        Public Sub ComponentFrom(ByVal UseComponent As Global.DorraLor.AutoLayoutProvider.Helpers.cUseComponent, ByVal Component As ComponentModel.Component)
            DoComponentFrom(UseComponent, Component)
        End Sub
    End Class
End Namespace
