' Color helpers that compare colors only by their packed ARGB integer and map the integer 0 back
' to Color.Empty.
Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Runtime.CompilerServices

Namespace Extensions


    Public Module ExtensionsColor

        ''' <summary>
        ''' Any color whose ARGB value is 0, such as transparent black from FromArgb(0), also counts
        ''' as empty here.
        ''' </summary>
        <Extension()> Public Function IsEmptyColor(Value As Color) As Boolean
            Return Value.EqualsTo(Color.Empty)
        End Function

        <Extension()> Public Function EqualsTo(Value As Color, C As Color) As Boolean
            Return Value.ToArgb = C.ToArgb
        End Function

        <Extension()> Public Function ToColor(Value As Integer) As Color
            If Value = 0 Then
                Return Color.Empty
            Else
                Return Color.FromArgb(Value)
            End If
        End Function

    End Module


End Namespace
