' Lookup repository item for picking a target field name. The popup shows three columns: field
' name, data type caption and info. Both the stored value and the displayed text are FeldName.
' Typing is disabled, so a value can only come from the list. A layout saver keyed
' "ImportTargetFieldName" is attached in the constructor.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DorraLor.En
Imports DorraLor.En.Dx
Imports DorraLor.Dx.Helpers

Namespace RepositoryItems
    Public Class RpiTargetFieldName
        Inherits RepositoryItemLookUpEdit

        Public Sub New()
            MyBase.New()

            Dim li = New DxLookUpColumnInfoList With {
                .ValueMember = "FeldName",
                .DisplayMember = "FeldName",
                .PopupWidth = 450,
                .ShowHeader = True
                }
            ' The widths 60, 40 and 200 set each column's relative share inside the 450-wide
            ' popup.
            li.AddInfo("FeldName", "Feldname", 60, FormatType.None, "", True, HorzAlignment.Default, ColumnSortOrder.None, DefaultBoolean.Default)
            li.AddInfo("TypeCaption", "Datentyp", 40, FormatType.None, "", True, HorzAlignment.Default, ColumnSortOrder.None, DefaultBoolean.Default)
            li.AddInfo("Caption", "Info", 200, FormatType.None, "", True, HorzAlignment.Default, ColumnSortOrder.None, DefaultBoolean.Default)
            li.AssignToRpi(Me)
            ' Hiding the text editor means the user cannot type free text and can only choose an
            ' entry from the popup.
            Me.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

            Dim LayoutInfo As New LayoutSaverRepositoryItemLookUpEdit(Me, "ImportTargetFieldName", "")
        End Sub

    End Class

End Namespace
