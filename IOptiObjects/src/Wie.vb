''' <summary>
''' Result of comparing X with Y; the value is what IComparer.Compare returns.
''' </summary>
Public Enum Wie
    X_Kleiner_Y = -1
    X_Gleich_Y = 0
    X_Groesser_Y = 1
End Enum
