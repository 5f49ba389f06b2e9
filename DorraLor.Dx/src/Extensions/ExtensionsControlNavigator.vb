' Hides buttons of a DevExpress ControlNavigator by their button type. The two preset methods pass
' fixed groups of types, the moving buttons and the editing buttons, to RemoveButtons.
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
        ' An empty sequence changes nothing, and a type listed twice is simply hidden twice with
        ' the same result.
        For Each BT In NavigatorButtonTypes
            Dim B = Navigator.Buttons.ButtonByButtonType(BT)
            ' The button is only made invisible, not taken out of the collection, so setting
            ' Visible back to True shows it again.
            B.Visible = False
        Next
    End Sub

    ''' <summary>Hides the moving buttons (first, previous/next page and row, last).</summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub RemoveNavigatiosButtons(Navigator As DevExpress.XtraEditors.ControlNavigator)
        RemoveButtons(Navigator, {DevExpress.XtraEditors.NavigatorButtonType.First, DevExpress.XtraEditors.NavigatorButtonType.PrevPage, DevExpress.XtraEditors.NavigatorButtonType.Prev,
                                  DevExpress.XtraEditors.NavigatorButtonType.Next, DevExpress.XtraEditors.NavigatorButtonType.NextPage, DevExpress.XtraEditors.NavigatorButtonType.Last})
    End Sub

    ''' <summary>Hides the editing buttons (append, remove, edit, end and cancel edit).</summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub RemoveEditButtons(Navigator As DevExpress.XtraEditors.ControlNavigator)
        RemoveButtons(Navigator, {DevExpress.XtraEditors.NavigatorButtonType.Append, DevExpress.XtraEditors.NavigatorButtonType.Remove, DevExpress.XtraEditors.NavigatorButtonType.Edit,
                                  DevExpress.XtraEditors.NavigatorButtonType.EndEdit, DevExpress.XtraEditors.NavigatorButtonType.CancelEdit})
    End Sub
End Module
End Namespace
