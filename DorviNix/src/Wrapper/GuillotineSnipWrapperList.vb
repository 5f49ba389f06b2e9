' Builds a list with one wrapper per guillotine snip of a package, in the package's order. A
' Nothing package or a Nothing snip collection yields an empty list.
Imports RensaBex.OptiObjects

Namespace Wrapper
    Public Class GuillotineSnipWrapperList
        Inherits List(Of GuillotineSnipWrapper)

        Public Sub New(Package As Package)
            If Package Is Nothing Then
                Exit Sub
            Else

                AddGuillotineSnip(Package?.GuillotineSnips)

            End If
        End Sub

        ''' <summary>
        ''' The collection overload skips a Nothing collection and passes each element to the
        ''' single-snip overload below.
        ''' </summary>
        Private Sub AddGuillotineSnip(GuillotineSnips As IEnumerable(Of GuillotineSnip))
            If GuillotineSnips Is Nothing Then Exit Sub
            For Each GuillotineSnip In GuillotineSnips
                AddGuillotineSnip(GuillotineSnip)
            Next

        End Sub

        Private Sub AddGuillotineSnip(GuillotineSnip As GuillotineSnip)
            Add(New GuillotineSnipWrapper(GuillotineSnip))

        End Sub

    End Class
End Namespace
