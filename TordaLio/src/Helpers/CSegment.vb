Option Strict On
Option Explicit On
Imports IOptiObjects
Namespace Helpers

    ''' <summary>
    ''' An edge line where a cut may lie: horizontal at Y = Position from X = Von to Bis, or vertical
    ''' at X = Position from Y = Von to Bis. Box holds the same line as a position.
    ''' </summary>
    Class CSegment

        Public Sub New(Box As IPosition)
            Me.Box = Box
        End Sub

        Public Property Von As Double
        Public Property Bis As Double
        Public Property Position As Double
        Public Property IsHorizontal As Boolean
        Public ReadOnly Property Box As IPosition

        ''' <summary>
        ''' Equal values, whatever the instance.
        ''' </summary>
        Public Overloads Function Equals(Other As CSegment) As Boolean
            If Other Is Nothing Then Return False
            Return Von = Other.Von AndAlso Bis = Other.Bis AndAlso Position = Other.Position AndAlso IsHorizontal = Other.IsHorizontal
        End Function

        ''' <summary>
        ''' The whole line lies in the box, borders included.
        ''' </summary>
        Public Function IstInBox(Box As IPosition) As Boolean
            If IsHorizontal Then
                Return Box.Left <= Von AndAlso Bis <= Box.Right() AndAlso Box.Bottom() <= Position AndAlso Position <= Box.Top
            End If
            Return Box.Bottom() <= Von AndAlso Bis <= Box.Top AndAlso Box.Left <= Position AndAlso Position <= Box.Right()
        End Function

        ''' <summary>
        ''' A cut across the box at AtPosition (perpendicular to this edge) would cut into the part
        ''' this edge belongs to: the edge lies in the box and Von &lt;= AtPosition &lt; Bis. The kerf
        ''' lies on the larger side (AtPosition to AtPosition + cut width), so a cut at Bis passes
        ''' the part and a cut at Von does not.
        ''' </summary>
        Public Function Schneidet_eine_Box_an_Position(Box As IPosition, AtPosition As Double) As Boolean
            Return IstInBox(Box) AndAlso Von <= AtPosition AndAlso AtPosition < Bis
        End Function

        ''' <summary>
        ''' Same direction and position, and Von..Bis lies within Seg's Von..Bis.
        ''' </summary>
        Public Function Ist_Komplett_in_Seg(Seg As CSegment) As Boolean
            Return IsHorizontal = Seg.IsHorizontal AndAlso Position = Seg.Position AndAlso Seg.Von <= Von AndAlso Bis <= Seg.Bis
        End Function

    End Class
End Namespace
