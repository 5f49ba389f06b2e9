Imports System.ComponentModel

Namespace Helpers
''' <summary>
''' The provider's entries: component → its AutoLayout.
''' </summary>
Public Class AutoLayouts
    Inherits Dictionary(Of Component, AutoLayout)
End Class
End Namespace
