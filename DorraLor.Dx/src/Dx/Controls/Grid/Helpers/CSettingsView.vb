' Holds two grid view settings that show as an expandable node in a property grid: a prompt flag
' that its description ties to deleting rows and selections, and a row pixel offset. ToString
' gives a summary, for example "Z=3,S=True" with the defaults.
Imports System.ComponentModel
Namespace Dx.Controls.Grid.Helpers
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class CSettingsView

    <Description("gilt für Löschen von Row und Selection")>
    <DefaultValue(True)>
    Public Property Sicherheitsabfrage As Boolean = True

    <Description("Anzahl Pixel Zeilen verkleinern")>
    <DefaultValue(3)>
    Public Property ZeilenOffset As Integer = 3

    Public Overrides Function ToString() As String
        Return String.Format("Z={0},S={1}", ZeilenOffset, Sicherheitsabfrage)
    End Function

End Class
End Namespace
