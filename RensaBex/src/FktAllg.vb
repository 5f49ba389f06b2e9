' Shared helpers for comparing two numbers and for turning lengths and sizes into display text.
' The text functions build on GetFormatedValue: GetTextSizeOrLength picks GetTextLength for
' one-dimensional items and GetTextSize otherwise, and both use the length format from
' GlobalSettings.
Imports IOptiObjects

Public Class FktAllg

    ''' <summary>
    ''' Uses exact comparison with no tolerance; if either value is NaN, both tests fail and the
    ''' result is X_Groesser_Y.
    ''' </summary>
    Friend Shared Function Check_Gleichheit_XY(ByVal x As Double, ByVal y As Double) As Wie

        If x < y Then Return Wie.X_Kleiner_Y
        If x = y Then Return Wie.X_Gleich_Y
        Return Wie.X_Groesser_Y

    End Function

    ''' <summary>
    ''' Swaps the two ordering results and leaves equality as it is, which gives the result of
    ''' comparing y with x.
    ''' </summary>
    Friend Shared Function Check_Reverse(ByVal Wie As Wie) As Wie

        Select Case Wie
            Case Wie.X_Kleiner_Y : Return Wie.X_Groesser_Y
            Case Wie.X_Groesser_Y : Return Wie.X_Kleiner_Y
            Case Else
                Return Wie.X_Gleich_Y
        End Select

    End Function

    Public Shared Function GetFormatedValue(ByVal Value As Double, ByVal TypFormat As TypFormatEnum) As String
        Select Case TypFormat
            Case TypFormatEnum.Laenge
                Return Value.ToString(GlobalSettings.FormatLaenge)
            Case TypFormatEnum.Flaeche
                Return Value.ToString(GlobalSettings.FormatFlaeche)

            Case TypFormatEnum.Ausbeute
                Return Value.ToString(GlobalSettings.Ausbeute)

            Case Else
                Return Value.ToString
        End Select

    End Function

    ''' <summary>
    ''' For one-dimensional items, Width and IsRotated are ignored and only the formatted length is
    ''' returned.
    ''' </summary>
    Public Shared Function GetTextSizeOrLength(ByVal Length As Double, ByVal Width As Double _
                                               , ByVal IsDim1 As Boolean _
                                               , ByVal IsRotated As Boolean _
                                               ) As String
        If IsDim1 Then
            Return GetTextLength(Length)
        End If

        Return GetTextSize(Length, Width, IsRotated)
    End Function

    Public Shared Function GetTextSize(ByVal Length As Double, ByVal Width As Double, ByVal IsRotated As Boolean) As String

        Dim Txt As String = GetFormatedValue(Length, IOptiObjects.TypFormatEnum.Laenge)
        Txt &= " x " & GetFormatedValue(Width, IOptiObjects.TypFormatEnum.Laenge)

        If IsRotated Then
            ' A trailing asterisk marks a rotated piece, giving text shaped like "<length> x
            ' <width>*".
            Txt &= "*"
        End If

        Return Txt
    End Function

    Public Shared Function GetTextLength(ByVal Length As Double) As String

        Return GetFormatedValue(Length, IOptiObjects.TypFormatEnum.Laenge)
    End Function

End Class
