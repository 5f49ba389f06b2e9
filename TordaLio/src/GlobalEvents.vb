Imports IOptiObjects

Public Class GlobalEvents

#Region " SortingCutsOnPackageDim "

    Public Class SortingCutsOnPackageDimEventArgs
        Inherits EventArgs

        Public ReadOnly Property Source As ISubSource
        Public ReadOnly Property Package As IPackage
        ''' <summary>
        ''' A handler that has put Package.Cuts in its own order sets this, so the default sort
        ''' (first position bottom-left) is skipped.
        ''' </summary>
        Public Property Handled As Boolean

        Public Sub New(Source As ISubSource, Package As IPackage)
            _Source = Source
            _Package = Package
        End Sub

    End Class

    Public Shared Event SortingCutsOnPackageDim As EventHandler(Of SortingCutsOnPackageDimEventArgs)

    Friend Shared Function OnSortingCutsOnPackageDim(ByVal Source As ISubSource, ByVal Pkg As IPackage) As SortingCutsOnPackageDimEventArgs
        ' Returned to the caller, so it sees what the handlers set.
        Dim e As New SortingCutsOnPackageDimEventArgs(Source, Pkg)
        RaiseEvent SortingCutsOnPackageDim(Nothing, e)
        Return e
    End Function

#End Region

End Class
