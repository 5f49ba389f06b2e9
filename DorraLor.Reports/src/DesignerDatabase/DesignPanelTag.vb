' Holds the tbReports record given to the constructor.
Namespace DesignerDatabase
Public Class DesignPanelTag
    Public Report As Xpo.Daten.tbReports

    Public Sub New(ByVal Report As Xpo.Daten.tbReports)
        Me.Report = Report
    End Sub
End Class
End Namespace
