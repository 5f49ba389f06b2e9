' Shared helpers for text joining, exception messages, value ordering and swapping, point and
' rectangle tests, and directory creation. Order and Tauschen come in Integer and Double
' overloads; the geometry tests build on Z2_zwischen_Z1_Z3, using the Right and Bottom extensions
' of IPosition.
Imports System.IO

''' <summary>
''' Viele statische Funktionen, moeglichst sprechend verfasst
''' </summary>
''' <remarks>
''' Erzeugt und Loescht keine Verzeichnisse, nur wenn noetig
''' </remarks>
Public Class FktAllg

    Public Shared Sub TH(ByRef Text As String, ByVal THinzu As String _
                             , Optional ByVal Trenn As String = ";")
        ' Visual Basic treats Nothing as an empty string here, so a Nothing or empty THinzu
        ' changes nothing; the separator goes in only between parts, e.g. "a" plus "b" gives
        ' "a;b", while "" plus "b" gives "b".
        If THinzu = "" Then Exit Sub
        If Text <> "" Then Text = Text & Trenn
        Text = Text & THinzu
    End Sub

    Public Shared Sub THs(ByRef Text As String, ByVal Trenn As String, ByVal ParamArray Hinzu As String())
        For Each ITEM In Hinzu
            TH(Text, ITEM, Trenn)
        Next
    End Sub
    Public Shared Function HoleErrText(ByVal EX As Exception) As String
        Dim ErrText As String = ""
        ' Collects messages from the outermost exception inward, one per line; a Nothing exception
        ' gives an empty string.
        While Not EX Is Nothing
            Dim FehlerText As String = EX.Message
            TH(ErrText, FehlerText, vbNewLine)
            EX = EX.InnerException
        End While
        Return ErrText
    End Function

    Public Shared Sub Order(ByRef Z1 As Integer, ByRef Z2 As Integer)
        ' Afterwards Z1 is never greater than Z2.
        If Z1 > Z2 Then Tauschen(Z1, Z2)
    End Sub
    Public Shared Sub Tauschen(ByRef Z1 As Integer, ByRef Z2 As Integer)
        Dim z As Integer = Z1
        Z1 = Z2
        Z2 = z
    End Sub
    Public Shared Sub Order(ByRef Z1 As Double, ByRef Z2 As Double)
        If Z1 > Z2 Then Tauschen(Z1, Z2)
    End Sub
    Public Shared Sub Tauschen(ByRef Z1 As Double, ByRef Z2 As Double)
        Dim z As Double = Z1
        Z1 = Z2
        Z2 = z
    End Sub

    ''' <summary>
    ''' Stoessen die 2 Rechtecke aneinander? UnUneigentliches Aneinanderstossen
    ''' beides ist TRUE.
    ''' </summary>
    Public Shared Function Pos1_ist_in_Pos2(ByVal Pos1 As IPosition _
                            , ByVal Pos2 As IPosition) As Boolean
        ' True only when one of Pos1's four corners lies strictly inside Pos2; with Pos2 spanning
        ' 0 to 10 on both axes, a corner at (10, 5) sits on the edge and does not count.
        If P_ist_in_Pos(Pos2, Pos1.Left, Pos1.Bottom) Then Return True
        If P_ist_in_Pos(Pos2, Pos1.Left, Pos1.Top) Then Return True
        If P_ist_in_Pos(Pos2, Pos1.Right, Pos1.Top) Then Return True
        If P_ist_in_Pos(Pos2, Pos1.Right, Pos1.Bottom) Then Return True
        Return False
    End Function

    Public Shared Function P_ist_in_Pos(ByVal Pos As IPosition _
                  , ByVal X As Double, ByVal Y As Double) As Boolean
        If Z2_zwischen_Z1_Z3(Pos.Left, X, Pos.Right) Then
            If Z2_zwischen_Z1_Z3(Pos.Bottom, Y, Pos.Top) Then
                Return True
            End If
        End If
        Return False
    End Function
    Public Shared Sub CheckCreateDir(ByVal DirName As String)
        If Not Directory.Exists(DirName) Then
            Directory.CreateDirectory(DirName)
        End If
    End Sub

    ''' <summary>
    ''' Liegt Z1 kleiner Z2 kleiner Z3?
    ''' Ja: True, Nein: False
    ''' </summary>
    ''' <param name="Z1">Unten</param>
    ''' <param name="Z2">Variable</param>
    ''' <param name="Z3">Oben</param>
    Public Shared Function Z2_zwischen_Z1_Z3(Z1 As Double, Z2 As Double, Z3 As Double) As Boolean
        ' Both comparisons are strict, so a Z2 equal to either bound gives False.
        If Z1 < Z2 Then
            If Z2 < Z3 Then
                Return True
            End If
        End If
        Return False
    End Function

End Class
