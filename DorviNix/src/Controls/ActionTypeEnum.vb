' Declares an enum naming three click actions in the Controls namespace.
Namespace Controls
Public Enum ActionTypeEnum
    ClickedSave
    ClickedNeedDefault
    ClickedNeedCurrentSavedValue
End Enum
End Namespace
