''' <summary>
''' Values 0, 1, 3 and 4 are the items of the cut mode radio group. ManuellerRestschnitt, the
''' default (DefaultValue in ParameterDim2; its DefaultValueInteger(2) is read by nothing), is the
''' guillotine cutting of the radio group's first item, which PackDim2 and CreateSnipsTool calculate.
''' </summary>
Public Enum CutModeEnum
    Guillotine = 0
    FreeGuillotine = 0
    Nested = 1
    ManuellerRestschnitt = 0
    MultiStage_LengthDirection_First = 3
    MultiStage_WidthDirection_First = 4
    ConsecutivelyOnly = 5
    Beam_45 = 6
    Beam_90 = 7
End Enum

''' <summary>
''' Passed to the 2D engine as WasteType (0 anywhere, 1 at the border).
''' </summary>
Public Enum WastePositionEnum
    Beliebig = 0
    Rand = 1
End Enum

''' <summary>
''' Passed to the 2D engine as CutAllStripsFirst: 1 cuts all strips of a box before the next level.
''' </summary>
Public Enum SnipComingOffModeEnum
    All_Next_Snips_Level_By_Level = 0
    Next_Level_By_Next_Level = 1
End Enum

''' <summary>
''' Values 1 and 2 are the items of the radio group. AutoBreite_AutoHoehe, the default, is the
''' first item (horizontal), a direction CreateSnipsTool calculates.
''' </summary>
Public Enum DirectionFirstCutEnum
    AutoBreite_AutoHoehe = 1
    Hor = 1
    Ver = 2
    Max_Length = 3
    Max_Count = 4
End Enum

''' <summary>
''' Values 0 and 1 are the items of the radio group; 2 is the default (DefaultValueInteger(2)).
''' </summary>
Public Enum DirectionVerEnum
    Top_Down = 0
    Bottom_Up = 1
    Zuerst_Oben = 2
End Enum

''' <summary>
''' Values 0 and 1 are the items of the radio group; 2 is the default (DefaultValueInteger(2)).
''' </summary>
Public Enum DirectionHorEnum
    Left_Right = 0
    Right_Left = 1
    Zuerst_Links = 2
End Enum
