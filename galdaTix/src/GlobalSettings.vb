' Keeps one process-wide ErsetzValueForTypeList in a Shared field and builds it on first read.
Imports galdaTix.Base.Replace
Imports galdaTix.Intern.Base

Public Class GlobalSettings

    Private Shared _Ersetzlisten As ErsetzValueForTypeList = Nothing

    Public Shared Property Ersetzlisten As ErsetzValueForTypeList
        Get
            ' The first Get constructs the list and calls Create; assigning Nothing makes the next
            ' Get build a fresh list.
            If _Ersetzlisten Is Nothing Then
                _Ersetzlisten = New ErsetzValueForTypeList
                _Ersetzlisten.Create()
            End If
            Return _Ersetzlisten
        End Get
        Set(value As ErsetzValueForTypeList)
            _Ersetzlisten = value
        End Set
    End Property
End Class
