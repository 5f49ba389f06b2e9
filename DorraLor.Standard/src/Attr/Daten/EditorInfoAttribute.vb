Imports DorraLor.Extensions

Namespace Attr.Daten
''' <summary>
''' Without named arguments, a control is created, visible, shown in new items and labelled.
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class EditorInfoAttribute
    Inherits Attribute

    Public Property Create As Boolean = True ' Control zu erzeugen
    Public Property Visible As Boolean = True ' Control soll im Formular sichtbar gemacht werden
    Public Property NotInNewItem As Boolean = False ' Control soll in der neuen Daten nicht sichtbar gemacht werden
    Public Property ShowLayoutItemText As Boolean = True ' Control mit Text anzeigen

    ''' <summary>
    ''' Only Visible appears in the text, through GetText with "x" and "-".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("Visible={0}", Me.Visible.GetText("x", "-"))
    End Function
End Class
End Namespace
