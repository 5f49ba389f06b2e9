' Declares the public enumerations for load and save targets and formats, parameter and subreport
' sources, data-source modes and border-setting modes.
Imports System.Runtime.CompilerServices

Namespace En

    ''' <summary>
    ''' Values are distinct bits, 1 and 2, though no Flags attribute is declared.
    ''' </summary>
    Public Enum LoadSaveTarget
        Database = &H1
        File = &H2
    End Enum

    Public Enum ModeLoadSave
        Xml = &H1
        Repx = &H2
    End Enum


    Public Enum ParameterSource
        DataSource
        FixValue
    End Enum



    Public Enum SubReportSource
        Normal
        Database
        File
    End Enum


    Public Enum DataSourceMode
        Standard
        SqlTable
    End Enum

    Public Enum TypBorderSet
        Setzen
        Dazu
        Entfernen
    End Enum
End Namespace
