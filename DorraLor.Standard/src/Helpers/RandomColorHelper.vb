' Holds a from/to byte range for each of red, green and blue, and draws a random color within
' those ranges. The PropertyChangedBase setter raises change notifications.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace Helpers
<Serializable> _
<DisplayName("Zufallsfarben")> _
Public Class RandomColorHelper
    Inherits PropertyChangedBase

    Private _Red As ValueFromToByte = Nothing
    Private _Green As ValueFromToByte = Nothing
    Private _Blue As ValueFromToByte = Nothing

    <Description("Rot (0-255)")> _
    Public Property Red() As ValueFromToByte
        Get
            ' A missing range is created on first read as 220–255. All three default to that, so
            ' the default colors have every channel at least 220.
            If _Red Is Nothing Then _Red = New ValueFromToByte(220, 255)
            Return _Red
        End Get
        Set(ByVal value As ValueFromToByte)
            Me.SetValue(_Red, value, "Red")
        End Set
    End Property

    <Description("Grün (0-255)")> _
    Public Property Green() As ValueFromToByte
        Get
            If _Green Is Nothing Then _Green = New ValueFromToByte(220, 255)
            Return _Green
        End Get
        Set(ByVal value As ValueFromToByte)
            Me.SetValue(_Green, value, "Green")
        End Set
    End Property

    <Description("Blau (0-255)")> _
    Public Property Blue() As ValueFromToByte
        Get
            If _Blue Is Nothing Then _Blue = New ValueFromToByte(220, 255)
            Return _Blue
        End Get
        Set(ByVal value As ValueFromToByte)
            Me.SetValue(_Blue, value, "Blue")
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Function GetRandomColor() As Drawing.Color
        ' Each channel's lower and upper bound is passed unchanged to the color routine.
        Return FktColors.Hole_ZufallsFarbe_RGB(Red.From, Red.To, Green.From, Green.To, Blue.From, Blue.To)
    End Function

    Public Overrides Function ToString() As String
        Return ""
    End Function
End Class
End Namespace
