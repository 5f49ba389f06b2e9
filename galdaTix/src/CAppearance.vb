' Groups the display settings of one view: packages, cuts, rests, holes and cutting lines. Each is
' created with the instance and filled by the Init_ helpers in Appearances.
Imports System.ComponentModel

Imports galdaTix.Base

<Serializable> <TypeConverter(GetType(ExpandableObjectConverter))>
Public Class CAppearance

    <Description("Eigennschaften der Rohlinge")>
    Public Property Package As New AppearancePackage

    <Description("Eigenschaften der Zuschnitte")>
    Public Property Cuts As New AppearanceRoZu

    <Description("Eigenschaften der Reste")>
    Public Property Rests As New AppearanceRest

    <Description("Eigenschaften der Löcher")>
    Public Property Hole As New AppearanceRoZu

    <Description("Textschablone für Schnittexte")>
    Public Property Cuttinglines As New AppearanceSchnittLinien

    ''' <summary>
    ''' An empty string keeps the property grid's collapsed row blank.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ""
    End Function

End Class
