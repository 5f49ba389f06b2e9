' Lists eleven object kinds; with no explicit values, Allgemein is 0 and Hole is 10.
Namespace Base.Replace
Public Enum ObjectTyp
    Allgemein
    SourceBlanc
    SourceCut
    Package
    ResultCut
    Position
    ResultPosition
    Rest
    GuillotineSnip
    GainInfo
    Hole

End Enum
End Namespace
