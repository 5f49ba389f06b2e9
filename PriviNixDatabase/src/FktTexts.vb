''' <summary>
''' Maps each TypSourceItemEnum value to its German display name, singular in GetTextTypSourceItem
''' and plural in GetTextTypSourceItems; for example, Blanc gives "Rohling" or "Rohlinge". Any other
''' value, such as an integer cast into the enum, raises KeyNotFoundException naming that value, so
''' a new enum member needs a case in both functions.
''' </summary>
Public Class FktTexts
    Public Shared Function GetTextTypSourceItem(ByVal TypSourceItem As En.TypSourceItemEnum) As String
        Select Case TypSourceItem
            Case En.TypSourceItemEnum.Blanc
                Return "Rohling"
            Case En.TypSourceItemEnum.Cut
                Return "Zuschnitt"
            Case Else
                Throw New KeyNotFoundException(String.Format("TypSourceItemEnum: {0}", TypSourceItem.ToString))
        End Select
    End Function
    Public Shared Function GetTextTypSourceItems(ByVal TypSourceItem As En.TypSourceItemEnum) As String
        Select Case TypSourceItem
            Case En.TypSourceItemEnum.Blanc
                Return "Rohlinge"
            Case En.TypSourceItemEnum.Cut
                Return "Zuschnitte"
            Case Else
                Throw New KeyNotFoundException(String.Format("TypSourceItemEnum: {0}", TypSourceItem.ToString))
        End Select
    End Function
End Class
