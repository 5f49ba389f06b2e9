' Carries the options for taking over labels: a report id that starts at -1 and a starting label
' number that starts at 1.
Namespace Models
    ''' <summary>
    ''' Parameter für Etiketten Übernehmen
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    <Serializable>
    Public Class EtikettenUebernehmenArguments
        Public Property IdEtikettenReport As Integer = -1
        Public Property Druck_ab_Etikett_Nr As Integer = 1
    End Class
End Namespace
