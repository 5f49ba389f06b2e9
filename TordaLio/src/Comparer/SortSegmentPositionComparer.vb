Option Strict On
Option Explicit On
Imports TordaLio.Helpers

Namespace Comparer

    ''' <summary>
    ''' Orders edge segments by Position, ascending or descending.
    ''' </summary>
    Friend Class SortSegmentPositionComparer
        Implements IComparer(Of CSegment)

        ''' <summary>
        ''' Set at construction, so one instance sorts in one direction only.
        ''' </summary>
        Private ReadOnly Asc As Boolean

        Public Sub New(Asc As Boolean)
            Me.Asc = Asc
        End Sub

        Public Function Compare(x As CSegment, y As CSegment) As Integer Implements IComparer(Of CSegment).Compare
            Dim Ret As Integer = x.Position.CompareTo(y.Position)
            ' Descending order negates the ascending result. For example, positions 5 and 8 give a
            ' negative value ascending and a positive one descending.
            Return If(Asc, Ret, -Ret)
        End Function

    End Class

End Namespace
