' Declares a two-member enum, Calc and Drawing, in Controls.
Namespace Controls
Public Enum DataTypeEnum
    Calc
    Drawing
End Enum
End Namespace
