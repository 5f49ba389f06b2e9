' Loads the items of a Helpers.ComboValueList into DevExpress editors: as plain entries in a combo
' box repository item (the items' Text, their Value, or the items themselves), or as a bound data
' source for look-up edits and checked list boxes. Every look-up variant ends in
' To_RepositoryItemLookUpEdit, so single editors and sets of repository items get identical
' settings. The items must expose Text and Value properties, and Checked for the checked list box,
' because those names are bound as strings.
Namespace Extensions
Public Module ExtensionComboValues

    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_RepositoryItemComboBox_Text(ByVal Value As Helpers.ComboValueList, ByVal RepositoryItemComboBox As DevExpress.XtraEditors.Repository.RepositoryItemComboBox, Optional ByVal TextEditStyle As DevExpress.XtraEditors.Controls.TextEditStyles = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor)
        ' Clearing and adding happen between BeginUpdate and EndUpdate, so the editor refreshes
        ' once. Earlier items are always discarded, and an empty list leaves the combo empty. The
        ' edit style is set last and by default hides the text box, so the user can only pick from
        ' the list.
        With RepositoryItemComboBox
            .BeginUpdate()
            .Items.Clear()
            For i As Integer = 0 To Value.Count - 1
                .Items.Add(Value.Item(i).Text)
            Next
            .EndUpdate()
            .TextEditStyle = TextEditStyle
        End With
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_RepositoryItemComboBox(ByVal Value As Helpers.ComboValueList, ByVal RepositoryItemComboBox As DevExpress.XtraEditors.Repository.RepositoryItemComboBox, Optional ByVal TextEditStyle As DevExpress.XtraEditors.Controls.TextEditStyles = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor)
        With RepositoryItemComboBox
            .BeginUpdate()
            .Items.Clear()
            ' Unlike the Text and Value variants, this hands the list itself to AddRange, so the
            ' combo holds the item objects rather than strings taken from them.
            .Items.AddRange(Value)
            .EndUpdate()
            .TextEditStyle = TextEditStyle
        End With
    End Sub


    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_RepositoryItemComboBox_Value(ByVal Value As Helpers.ComboValueList, ByVal RepositoryItemComboBox As DevExpress.XtraEditors.Repository.RepositoryItemComboBox, Optional ByVal TextEditStyle As DevExpress.XtraEditors.Controls.TextEditStyles = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor)
        With RepositoryItemComboBox
            .BeginUpdate()
            .Items.Clear()
            For i As Integer = 0 To Value.Count - 1
                ' Adds each item's Value, so the combo lists and returns the underlying values
                ' instead of the captions.
                .Items.Add(Value.Item(i).Value)
            Next
            .EndUpdate()
            .TextEditStyle = TextEditStyle
        End With
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_RepositoryItemLookUpEdits(ByVal Value As Helpers.ComboValueList, ByVal RepositoryItemLookUpEdits As IEnumerable(Of DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit), Optional ByVal AllowNullInput As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.False)
        For Each rilue In RepositoryItemLookUpEdits
            ' Every editor gets the same list object as DataSource and the same null-input
            ' setting.
            To_RepositoryItemLookUpEdit(Value, rilue, AllowNullInput)
        Next
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_RepositoryItemLookUpEdit(ByVal Value As Helpers.ComboValueList, ByVal RepositoryItemLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, Optional ByVal AllowNullInput As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.False)
        With RepositoryItemLookUpEdit
            .BeginUpdate()
            ' Format and mask are reset so the Text column shows raw strings and ignores any
            ' format left on the repository item.
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.None
            .DisplayFormat.FormatString = ""
            .Mask.EditMask = ""
            .Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
            ' The look-up stores an item's Value and shows its Text, so these member names must
            ' match property names of the list's items.
            .DataSource = Value
            .ValueMember = "Value"
            .DisplayMember = "Text"
            .NullText = ""
            .ShowHeader = False
            .PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
            If AllowNullInput > -1 Then
                .AllowNullInput = AllowNullInput
            End If
            ' Any existing columns are replaced by one Text column of width 100, and ShowHeader is
            ' False, so the popup shows only the captions.
            With .Columns
                .Clear()
                .Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Text", 100))
            End With
            .EndUpdate()
        End With

    End Sub


    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_LookUpEdits(ByVal Value As Helpers.ComboValueList, ParamArray LookUpEdits() As DevExpress.XtraEditors.LookUpEdit)
        For Each Lue In LookUpEdits
            ' No AllowNullInput is passed on, so these editors get the default False.
            To_LookUpEdit(Value, Lue)
        Next
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_LookUpEdit(ByVal Value As Helpers.ComboValueList, ByVal LookUpEdit As DevExpress.XtraEditors.LookUpEdit, Optional ByVal AllowNullInput As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.False)
        To_RepositoryItemLookUpEdit(Value, LookUpEdit.Properties, AllowNullInput)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub To_CheckedListBoxControl(ByVal Value As Helpers.ComboValueList, ByVal CheckedListBoxControl As DevExpress.XtraEditors.CheckedListBoxControl, Optional ByVal ValueMember As String = "Value", Optional ByVal DisplayMember As String = "Text")
        With CheckedListBoxControl
            .DataSource = Value
            .ValueMember = ValueMember
            .DisplayMember = DisplayMember
            ' The check state of each entry comes from the item's Checked property, while the
            ' value and display member names can be overridden.
            .CheckMember = "Checked"
        End With
    End Sub

End Module
End Namespace
