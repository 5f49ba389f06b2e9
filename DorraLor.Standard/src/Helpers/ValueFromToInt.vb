Namespace Helpers

    ''' <summary>
    ''' Integer counterpart of ValueFromToByte, without serialization attributes or a base class;
    ''' its defaults are 0 and 10.
    ''' </summary>
    Public Class ValueFromToInt

#Region "Konstruktor"
    Public Sub New()
    End Sub
    Public Sub New(From As Integer, [To] As Integer)
        Init(From, [To])
    End Sub
#End Region

#Region "Properties"
    Public Property From As Integer = 0
    Public Property [To] As Integer = 10
#End Region

#Region "Methoden"
    Public Sub Init(From As Integer, [To] As Integer)
        Me.From = From
        Me.To = [To]
    End Sub
    Public Function GetRandomValue() As Integer
        Return GetRandomValue(Me.From, Me.To)
    End Function
    ''' <summary>
    ''' Delegates to the Integer overload of FktZahlen.Zufallszahl, passing the bounds unchecked.
    ''' </summary>
    Public Shared Function GetRandomValue(From As Integer, [To] As Integer) As Integer
        Return FktZahlen.Zufallszahl(From, [To])
    End Function
#End Region

End Class

End Namespace
