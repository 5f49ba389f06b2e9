Imports IOptiObjects

Namespace Helpers
    ''' <summary>
    ''' Asks the program for the number format of a kind of value printed on labels.
    ''' </summary>
    Public Class LabelFormatHelper

        Public Shared Event NeedTypFormat As EventHandler(Of NeedTypFormatEventArgs)

        Public Class NeedTypFormatEventArgs
            Inherits EventArgs

            Public Property TypFormat As TypFormatEnum
            Public Property Format As String
        End Class

    End Class
End Namespace
