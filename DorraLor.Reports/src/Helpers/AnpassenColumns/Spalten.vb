' Declares column-adjustment modes and exception kinds.
Namespace Helpers.AnpassenColumns
    Public Enum ModeColumnAnpassen
        AlleGleich = 1
        RelativZuAktBreite = 2
    End Enum


    Public Enum TypException
        AnpassenMustBeGt0
        ValueExRelativ
        ValueExAbsolut
        ''' <summary>
        ''' These three names alias the first three values, e.g. AnzahlAnpassenLtMin equals
        ''' AnpassenMustBeGt0 (0).
        ''' </summary>
        AnzahlAnpassenLtMin = AnpassenMustBeGt0
        Not_Between = ValueExRelativ
        LautModeZero = ValueExAbsolut
    End Enum

End Namespace
