' Holds one shared, writable separator string that defaults to a tab character; any code can
' reassign it at run time.
Namespace Dx
    Public Class GlobalSettings

        'Konstantenvorschläge: Tab-seperated-values / Komma-separated-values
        'http://www.textdatei.com/Dateiformate/CSV-Datei/

        Public Shared GridViewCopyTextSeparator As String = vbTab

    End Class
End Namespace
