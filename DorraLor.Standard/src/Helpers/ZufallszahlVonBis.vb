Namespace Helpers

    ''' <summary>
    ''' Double range defaulting to 0 and 10 and passed to FktZahlen.Zufallszahl. Whether the lower
    ''' bound is inclusive and the upper exclusive is decided there.
    ''' </summary>
    Public Class ZufallsZahlVonBis

#Region "Konstruktor"
    Public Sub New()
    End Sub
    Public Sub New(ByVal VonIncl As Double, ByVal BisExcl As Double)
        Init(VonIncl, BisExcl)
    End Sub
#End Region

#Region "Properties"
    Public Property VonIncl As Double = 0
    Public Property BisExcl As Double = 10
#End Region

#Region "Methoden"
    ''' <summary>
    ''' No check that VonIncl is below BisExcl.
    ''' </summary>
    Public Sub Init(ByVal VonIncl As Double, ByVal BisExcl As Double)
        Me.VonIncl = VonIncl
        Me.BisExcl = BisExcl
    End Sub
    Public Function GetZufallsZahl() As Double
        Return GetZufallsZahl(Me.VonIncl, Me.BisExcl)
    End Function
    Public Shared Function GetZufallsZahl(ByVal VonIncl As Double, ByVal BisExcl As Double) As Double
        Return FktZahlen.Zufallszahl(VonIncl, BisExcl)
    End Function
#End Region

End Class

End Namespace
