''' <summary>
''' Format of a value (VarInfo attributes, label placeholders). Names of one format share a value:
''' text (a line break is a text), number, length (number_g3), area (number_g4) and gain (number_g5).
''' </summary>
Public Enum TypFormatEnum
    Text = 0
    StringStrg = 0
    Zahl = 1
    Ganzzahl = 1
    DoubleStrg = 1
    BoolChr = 2
    Laenge = 3
    lengthStrg = 3
    number_g3 = 3
    Flaeche = 4
    areaStrg = 4
    number_g4 = 4
    Ausbeute = 5
    gainStrg = 5
    number_g5 = 5
    Zeilenumbruch = 0
    Format10bei3 = 7
    number_g8 = 8
    number_g9 = 9
End Enum
