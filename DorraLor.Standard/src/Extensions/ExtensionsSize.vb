' Scales Size values by factors and tests whether a Size or SizeF has area. The Scale functions
' work on their ByVal copy through ScaleRef and return it, so only ScaleRef changes the caller's
' value.
Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Runtime.CompilerServices

Namespace Extensions

    Public Module ExtensionsSize

        ''' <summary>
        ''' CInt rounds each product half to even: Width 5 at factor 0.5 gives 2.5 and then 2.
        ''' </summary>
        <Extension()> Public Sub ScaleRef(ByRef Value As Size, FakWidth As Double, FakHeight As Double)
            Value.Width = CInt(Value.Width * FakWidth)
            Value.Height = CInt(Value.Height * FakHeight)
        End Sub

        <Extension()> Public Sub ScaleRef(ByRef Value As Size, Faktor As Double)
            Value.ScaleRef(Faktor, Faktor)
        End Sub

        <Extension()> Public Function Scale(Value As Size, FakWidth As Double, FakHeight As Double) As Size
            Value.ScaleRef(FakWidth, FakHeight)
            Return Value
        End Function

        <Extension()> Public Function Scale(Value As Size, Faktor As Double) As Size
            Return Value.Scale(Faktor, Faktor)
        End Function

        ''' <summary>
        ''' IsEmpty and IsNotEmpty are not opposites: Width -1 with Height 5 makes both return
        ''' False, because negative sides count neither as zero nor as positive.
        ''' </summary>
        <Extension()> Public Function IsEmpty(ByRef S As Size) As Boolean
            Return S.Width = 0 OrElse S.Height = 0
        End Function

        <Extension()> Public Function IsEmpty(ByRef S As SizeF) As Boolean
            Return S.Width = 0 OrElse S.Height = 0
        End Function
        <Extension()> Public Function IsNotEmpty(ByRef S As Size) As Boolean
            Return S.Width > 0 AndAlso S.Height > 0
        End Function

        <Extension()> Public Function IsNotEmpty(ByRef S As SizeF) As Boolean
            Return S.Width > 0 AndAlso S.Height > 0
        End Function


    End Module


End Namespace
