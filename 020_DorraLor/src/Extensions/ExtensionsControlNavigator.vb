Namespace Extensions
Public Module ExtensionsControlNavigator
    ''' <summary>
    ''' Entfernt Buttons
    ''' </summary>
    ''' <param name="Navigator"></param>
    ''' <param name="NavigatorButtonTypes">z.b. NavigatorButtonType.Prev</param>
    <Runtime.CompilerServices.Extension()>
    Public Sub RemoveButtons(Navigator As DevExpress.XtraEditors.ControlNavigator,
                             NavigatorButtonTypes As IEnumerable(Of DevExpress.XtraEditors.NavigatorButtonType))
        For Each BT In NavigatorButtonTypes
            Dim B = Navigator.Buttons.ButtonByButtonType(BT)
            ' The button is only hidden, not taken out of Buttons, so setting Visible back to True
            ' shows it again.
            B.Visible = False
        Next
    End Sub
End Module
End Namespace
