Option Strict On
Option Explicit On
Imports IOptiObjects

Namespace Comparer

    ''' <summary>
    ''' Orders cuts by their position (Y of horizontal, X of vertical cuts): ascending when Asc,
    ''' and the other way round when IsVer. So horizontal cuts (Asc) with Top_Down (IsVer) go from
    ''' the top down (Y falling), vertical cuts (not Asc) with Left_Right (IsVer) go from the left
    ''' (X rising).
    ''' </summary>
    Friend Class SortSnipsPositionComparer
        Implements IComparer(Of IGuillotineSnip)

        Private ReadOnly Asc As Boolean
        Private ReadOnly IsVer As Boolean

        Public Sub New(Asc As Boolean, IsVer As Boolean)
            Me.Asc = Asc
            Me.IsVer = IsVer
        End Sub

        Public Function Compare(x As IGuillotineSnip, y As IGuillotineSnip) As Integer Implements IComparer(Of IGuillotineSnip).Compare
            Dim Ret As Integer = x.AtPosition.CompareTo(y.AtPosition)
            If Not Asc Then Ret = -Ret
            If IsVer Then Ret = -Ret
            Return Ret
        End Function

    End Class

End Namespace
