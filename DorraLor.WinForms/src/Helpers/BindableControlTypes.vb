' Registers five WinForms control types, TextBox, CheckBox, ComboBox, RadioButton and Label, in a
' TypeSortedDictionary.
Imports DorraLor.Helpers.Types

Namespace Helpers
Public Class BindableControlTypes
    Inherits TypeSortedDictionary

    Public Sub New()

        Add(GetType(TextBox))
        Add(GetType(CheckBox))
        Add(GetType(ComboBox))
        Add(GetType(RadioButton))
        Add(GetType(Label))

    End Sub

End Class
End Namespace
