Imports IOptiObjects

Namespace Intern.Helpers

    ''' <summary>
    ''' Hands out ids from one counter, so every object numbered through the same helper gets its own
    ''' id: starting at 1, successive calls give 1, 2, 3.
    ''' </summary>
    Friend Class IdHelper

        Private NextId As Integer = Co.StartIndexIds

        Public Sub SetId(Item As IId)
            Item.Id = NextId
            NextId += 1
        End Sub

    End Class

End Namespace
