' Two text placement choices: InLayoutRectangle is 0 and AtRectLocation is 1.
Namespace Draw
Public Enum TextMode
    InLayoutRectangle
    AtRectLocation
End Enum
End Namespace
