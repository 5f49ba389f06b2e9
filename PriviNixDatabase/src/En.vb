' Collects the enums shared across the program; several carry German Description attributes that
' serve as display texts.
Imports System.ComponentModel

Public Class En
    Public Enum LibraryDuplicateInsertModeEnum
        <Description("nicht übernehmen")>
        Ignore
        <Description("übernehmen")>
        CreateNew
        <Description("Menge erhöhen")>
        AddCount
        None
    End Enum

    Public Enum TypSourceItemEnum
        Blanc        'Rohling
        Cut         'Zuschnitt
    End Enum

    Public Enum TypMenuReportEnum
        <Description("Drucken")>
        Print
        <Description("Export-Csv")>
        ExportCsv
    End Enum

    Public Enum TypLabelEnum
        <Description("Zuschnitt")>
        Cut = TypSourceItemEnum.Cut
        Rest        'Abfallmaterial-Etikett
    End Enum

    Public Enum ModeColumnLayoutEnum
        DownThenAcross = 0
        AcrossThenDown = 1
    End Enum
End Class
