Imports System.ComponentModel.DataAnnotations

Namespace Helpers

    ''' <summary>
    ''' Byte range defaulting to 0-10; Init stores both bounds without checking that From is not
    ''' above To.
    ''' </summary>
    <Serializable>
Public Class ValueFromToByte
    Inherits PropertyChangedBase

#Region "Konstruktor"
    Public Sub New()
    End Sub
    Public Sub New(ByVal From As Byte, ByVal [To] As Byte)
        Init(From, [To])
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Display names give UI labels for the two bounds.
    ''' </summary>
    <Display(Name:="von")>
    Public Property From As Byte = 0
    <Display(Name:="bis")>
    Public Property [To] As Byte = 10
#End Region

#Region "Methoden"
    Public Sub Init(ByVal From As Byte, ByVal [To] As Byte)
        Me.From = From
        Me.To = [To]
    End Sub
    Public Function GetRandomValue() As Byte
        Return GetRandomValue(Me.From, Me.To)
    End Function
    ''' <summary>
    ''' Whether the bounds are inclusive is decided by FktZahlen.ZufallszahlByte.
    ''' </summary>
    Public Shared Function GetRandomValue(ByVal From As Byte, ByVal [To] As Byte) As Byte
        Return FktZahlen.ZufallszahlByte(From, [To])
    End Function
    ''' <summary>
    ''' Formats as 'From-To', e.g. '0-10' for the defaults.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0}-{1}", Me.From, Me.To)
    End Function
#End Region

End Class

End Namespace
