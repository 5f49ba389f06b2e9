' Option enums for layouts, Anleimer size, color and shape, sides, views and measurement lines.
' Each enum starts at 1, so a zero default matches no named member, and many names are aliases
' that share an earlier member's value.
Imports System.ComponentModel

Namespace EN
Public Enum TypKeySprache
    [Key] = 1
    Mergetext = 2
End Enum

Public Enum Layout
    Uebersicht = 1
    Detail = 2
    ÜBERSICHT = Uebersicht
    Projekt = Uebersicht
    Teilesilhoutten_Klein = Uebersicht
    Layout_DIN_A4_Quer = Uebersicht
    Vertikal = Uebersicht
    Hoehe = Detail
    nts_Package = Detail
    Horizontal = Detail
End Enum

Public Enum Anleimer_SizeMode
    Fix = 1
    Prozent_To_Cutside = 2
    Prozent_To_Cutside_Without_Height = 3
End Enum

Public Enum Anleimer_ColorMode
    NoColor = 1
    Anleimer = 2
    [Default] = 3
End Enum

Public Enum Anleimer_ShapeMode
    Rectangle = 1
    Circle = 2
End Enum

Public Enum Sides2
    TopRight = 1
    BottomLeft = 2
End Enum


Public Enum Ansicht
    ''' <summary>
    ''' The Description attributes are read only through reflection; Quer equals 1, while Hoch and
    ''' VonOben both equal 2.
    ''' </summary>
    <Description("liegend")> Liegend = 1
    <Description("stehend")> [Stehend] = 2
    Quer = Liegend
    Hoch = Stehend
    VonOben = Stehend

End Enum

Public Enum MeasureTyp
    Distances = 1
    Positions = 2
    Total = Distances
End Enum

Public Enum MeasureTextPosition
    AboveLine = 1
    InLine = 2
    BelowLine = 3
    RightAndBottom = 4
    OFFSET_TOP = AboveLine
End Enum


Public Enum MeasurelineEndTyp
    None = 1
    Arrow = 2
    CrossLines = 3
    LITTLE_PFEIL = Arrow
End Enum
End Namespace
