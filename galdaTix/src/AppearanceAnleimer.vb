Imports System.ComponentModel

''' <summary>
''' Appearance of edge bands (Anleimer) in the overview and the detail view.
''' </summary>
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceAnleimer
    Inherits PropertyChangedBaseDraw

    Public Overrides Function ToString() As String
        Return ""
    End Function
End Class
