' Holds tooltip and default column-width settings, one width per value kind.
Option Strict On
Option Explicit On

Namespace Helpers
Public Class SettingsColumnInfos
    Public Property ShowFieldnameInTooltip() As Boolean = True

    Public Property DefaultColumnWidthDbl() As Integer = 55

    Public Property DefaultColumnWidthInt() As Integer = 40

    Public Property DefaultColumnWidthBool() As Integer = 40

    Public Property DefaultColumnWidthString() As Integer = 60

    Public Property DefaultColumnWidthDate() As Integer = 50
End Class
End Namespace
