Namespace DxFw.Interfaces
    ''' <summary>An action item (a bar item) found by its name on a ribbon.</summary>
    Public Interface IrsAction
    End Interface
End Namespace
