Option Strict On
Option Explicit On
Imports System.Runtime.CompilerServices

Namespace Extensions

    Public Module ExtensionsBoolean

        ''' <summary>
        ''' Gibt einen Wahrheitswert als Text aus
        ''' </summary>
        ''' <param name="Value">Der </param>
        ''' <param name="ValueTrue">Wird als Text angezeigt wenn der Wahnrheitswert True ist. "x" als default</param>
        ''' <param name="ValueFalse">Wird als Text angezeigt wenn der Wahnrheitswert False ist. "-" als default</param>
        <Extension()> Public Function GetText(Value As Boolean, Optional ValueTrue As String = "x", Optional ValueFalse As String = "-") As String
            ' The given texts are returned as they are, so a Nothing text comes back as Nothing.
            If Value Then
                Return ValueTrue
            Else
                Return ValueFalse
            End If
        End Function

        <Extension()>
        Public Function ToInt(Value As Boolean) As Integer
            If Value Then
                ' True gives 1, not the -1 that CInt(True) gives in Visual Basic.
                Return 1
            Else
                Return 0
            End If
        End Function
    End Module


End Namespace
