' Request body carrying an account. The constructor creates an AccountBase, so Account starts
' non-null and is serialized with every POST.
Imports DorraLor.Models

Namespace Web.Helpers

    <Serializable>
    Public Class WebSourceWithAccount
        Inherits WebSourceBase

#Region "Constructors"

        Public Sub New()
            Account = New AccountBase
        End Sub

#End Region 'Constructors

#Region "Properties"

        ''' <summary>
        ''' Account
        ''' </summary>
        Public Overridable Property Account As AccountBase

#End Region 'Properties

    End Class

End Namespace
