Namespace Helpers

    ''' <summary>
    ''' Values for the rest lists (UcOptiListRests imports this class for its filter enum).
    ''' </summary>
    Public Class RestWrapperHelper

        ''' <summary>
        ''' The rest filter: Alle shows every rest, Reststück the rests with IsWaste set,
        ''' IstReststück the rests without it.
        ''' </summary>
        Public Enum TypWasteEnum
            Alle
            Reststück
            IstReststück
        End Enum

    End Class

End Namespace
