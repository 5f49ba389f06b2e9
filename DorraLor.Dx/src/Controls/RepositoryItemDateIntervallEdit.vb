' Defines the repository item for DateIntervallEdit and registers it under "DateIntervallEdit",
' using the lookup view info, painter and accessibility. Its default buttons are a left dropdown
' for the predefined intervals, plus Down and Up on the right. DateIntervallEdit's ButtonClick
' handler maps these to the popup menu, the previous interval and the next interval.
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository.Native
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Drawing

Namespace Controls

<UserRepositoryItem("RegisterDateIntervallEdit")> Public Class RepositoryItemDateIntervallEdit
    Inherits RepositoryItemLookUpEdit

    Public Const CustomEditName As String = "DateIntervallEdit"

    Shared Sub New()
        RegisterDateIntervallEdit()
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return CustomEditName
        End Get
    End Property
    ''' <summary>
    ''' The editor type and this item are linked by CustomEditName. Both shared constructors call
    ''' this method.
    ''' </summary>
    Public Shared Sub RegisterDateIntervallEdit()
        EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(DateIntervallEdit), GetType(RepositoryItemDateIntervallEdit), GetType(LookUpEditViewInfo), New LookUpEditPainter(), True, EditImageIndexes.LookUpEdit, GetType(DevExpress.Accessibility.LookUpEditAccessible)))
    End Sub

    ''' <summary>
    ''' The buttons are identified only by their ButtonPredefines kind, which DoButtonClick in
    ''' DateIntervallEdit switches on.
    ''' </summary>
    Public Overloads Overrides Sub CreateDefaultButton()
        MyBase.CreateDefaultButton()
        Dim Button As New EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown, "zeigt vordefinierte Intervalle")
        Button.IsDefaultButton = True
        ' IsLeft places the popup button before the text, while Down and Up sit on the right.
        Button.IsLeft = True
        Me.Buttons.Add(Button)

        Button = New EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Down)
        Button.IsLeft = False
        Button.IsDefaultButton = True
        Me.Buttons.Add(Button)


        Button = New EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Up)
        Button.IsLeft = False
        Button.IsDefaultButton = True
        Me.Buttons.Add(Button)
    End Sub

End Class
End Namespace
