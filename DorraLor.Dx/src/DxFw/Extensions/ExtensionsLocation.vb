' Treats a Point as empty when Point.IsEmpty holds or when both X and Y equal -8.
Namespace DxFw.Extensions
    Public Module ExtensionsLocation
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsEmpty(Location As System.Drawing.Point) As Boolean
            With Location
                Return .IsEmpty OrElse .X = -8 AndAlso .Y = -8
            End With
        End Function
    End Module
End Namespace
