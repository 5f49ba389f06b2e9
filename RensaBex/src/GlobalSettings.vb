''' <summary>
''' Shared, settable defaults: a RensaBex.Factory as the object factory, and numeric format strings
''' where n0 means no decimals.
''' </summary>
Public Class GlobalSettings
    Public Shared Property Factory As IOptiObjects.IFactory = New RensaBex.Factory
    Public Shared Property FormatLaenge As String = "n0"
    Public Shared Property FormatFlaeche As String = "n0"
    Public Shared Property Ausbeute As String = "n2"
End Class
