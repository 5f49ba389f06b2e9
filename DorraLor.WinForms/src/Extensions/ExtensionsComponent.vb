' Classifies a Component by its runtime type, telling whether it is a Windows Forms Control, Form
' or UserControl. IsFormOrUserControl combines the last two checks.
Imports DorraLor.Interfaces

Namespace Extensions
    Public Module ExtensionsComponent

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsFormOrUserControl(Comp As ComponentModel.Component) As Boolean
            Return Comp.IsUserControl OrElse Comp.IsForm
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsControl(Comp As ComponentModel.Component) As Boolean
            ' IsAssignableFrom is tested on the runtime type, so derived classes count too: a
            ' Button is a Control, and a subclass of Form answers True in IsForm. A Nothing Comp
            ' throws on GetType.
            Return GetType(Windows.Forms.Control).IsAssignableFrom(Comp.GetType)
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsForm(Comp As ComponentModel.Component) As Boolean
            Return GetType(Windows.Forms.Form).IsAssignableFrom(Comp.GetType)
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsUserControl(Comp As ComponentModel.Component) As Boolean
            Return GetType(Windows.Forms.UserControl).IsAssignableFrom(Comp.GetType)
        End Function

    End Module
End Namespace
