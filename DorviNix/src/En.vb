' Groups option enums inside En and lets any code request settings objects through GlobalEvents.
' Each OnNeed function creates empty args, raises a shared event so subscribed handlers can fill
' them, and returns the same args object, from which the caller reads the answer.
Imports System.ComponentModel

Public Class En


    Public Enum DxfSaveModeEnum
        Text
        Binary
    End Enum

    Public Enum DxfRestsModeEnum
        None
        All
        Parameter
    End Enum

    Public Enum ModeImportFileDialogEnum
        ''' <summary>
        ''' This enum and the next three start at 1, so a field of these types left at its default 0
        ''' matches no named member.
        ''' </summary>
        niemals = 1
        immer = 2
        <Description("nur wenn Datei nicht vorhanden")> Datei_nicht_vorhanden = 3
    End Enum

    Public Enum TypImportSourceEnum
        Text = 1
        Datenbank = 2
    End Enum

    Public Enum TypImportSourceTextEnum
        Zwischenablage = 1
        Datei = 2
    End Enum

    Public Enum TypImportTargetEnum
        Rohling = 1
        Zuschnitt = 2
        Material = 3
        MaterialDb = 4
        SourceItemDb = 5
    End Enum

    Public Enum TypImportTargetFilterEnum
        ''' <summary>
        ''' Alle takes 0, so Rohling through SourceItemDb get 1 to 5, the same numbers as in
        ''' TypImportTargetEnum, and a cast between them keeps the name.
        ''' </summary>
        Alle
        Rohling
        Zuschnitt
        Material
        MaterialDb
        SourceItemDb
    End Enum

    Public Enum TypImportTargetHolderEnum
        None
        Project
        Database
    End Enum

    Public Enum TypFieldValueEnum
        None
        Datenquelle
        FesterWert
        Expression
    End Enum

    Public Enum TypLabelSortDimEnum
        <Description("Platten vor Stangen")> Dim1BeforeDim2
        <Description("Stangen vor Platten")> Dim2BeforeDim1
    End Enum
End Class

Public Class GlobalEvents

    Public Class NeedSettingsFormateEventArgs
        Inherits EventArgs

        Public Property SettingsFormate As SettingsFormate
    End Class

    Public Shared Event NeedSettingsFormate As EventHandler(Of NeedSettingsFormateEventArgs)

    ''' <summary>
    ''' Handlers run synchronously in subscription order; with no subscriber SettingsFormate stays
    ''' Nothing, and with several the last assignment wins.
    ''' </summary>
    Public Shared Function OnNeedSettingsFormate(ByVal Sender As Object) As NeedSettingsFormateEventArgs
        Dim e As New NeedSettingsFormateEventArgs
        RaiseEvent NeedSettingsFormate(Sender, e)
        Return e
    End Function


    Public Class NeedSettingsDrawEventArgs
        Inherits EventArgs

        Public Property SettingsDraw As Settings.SettingsDraw
    End Class

    Public Shared Event NeedSettingsDraw As EventHandler(Of NeedSettingsDrawEventArgs)

    ''' <summary>
    ''' Same pattern, so SettingsDraw is Nothing when no handler answers.
    ''' </summary>
    Public Shared Function OnNeedSettingsDraw(ByVal Sender As Object) As NeedSettingsDrawEventArgs
        Dim e As New NeedSettingsDrawEventArgs
        RaiseEvent NeedSettingsDraw(Sender, e)
        Return e
    End Function
End Class
