' Converts a PointF to a Point by rounding each coordinate with CInt, which rounds halves to even.
Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Runtime.CompilerServices

Namespace Extensions


    Public Module ExtensionsPointF

        <Extension()> Public Function ToP(Pf As PointF) As Point
            Return New Point(CInt(Pf.X), CInt(Pf.Y))
        End Function

    End Module


End Namespace
