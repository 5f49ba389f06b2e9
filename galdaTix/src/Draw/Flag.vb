' Tags for drawn element kinds; implicit values run from MainRectToFill = 0 to Exception = 15.
Namespace Draw
Public enum Flag
    MainRectToFill
    MainPackagesALL
    MainPackage
    TextPartList
    PackageHeader
    Blanc
    Cut
    Rest
    Hole
    Trim
    Anschnitt
    Schnittlinie
    SchnittlinieText
    Anleimer
    Bemassung
    [Exception]
End Enum
End Namespace
