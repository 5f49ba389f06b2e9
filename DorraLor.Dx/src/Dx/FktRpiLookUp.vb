' Configures DevExpress RepositoryItemLookUpEdit instances from enums or from an IList. For enums,
' Create_LoUp_Enum and the generic overload lead to Fill_Enum, which builds a ComboValueList_Enum.
' Fill_CVs then writes that list into the editors and sets alignment and edit style. Fill_IList
' binds a list directly, resets formatting and masks, and shows one column of display values.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Helpers
Namespace Dx
Public Class FktRpiLookUp
  Public Shared Function Create_LoUp_Enum(TypEnum As Type, TextEditStyle As TextEditStyles, TypEnumInLookUp As TypEnumInLookUp) As RepositoryItemLookUpEdit
    Dim Result As New RepositoryItemLookUpEdit
    Fill_Enum(Result, TypEnum, TextEditStyle, TypEnumInLookUp)
    Return Result
  End Function

  ''' <summary>
  ''' Generic convenience overload; forwards GetType(tEnum) to the Type-based Fill_Enum.
  ''' </summary>
  Public Shared Sub Fill_Enum(Of tEnum)(Rpi As RepositoryItemLookUpEdit,
                                        TextEditStyle As TextEditStyles,
                                        TypEnumInLookUp As TypEnumInLookUp)
    Fill_Enum(Rpi, GetType(tEnum), TextEditStyle, TypEnumInLookUp)
  End Sub

  Public Shared Sub Fill_Enum(Rpi As RepositoryItemLookUpEdit,
                              EnumType As Type,
                              TextEditStyle As TextEditStyles,
                              TypEnumInLookUp As TypEnumInLookUp)
    Dim CVs As New ComboValueList_Enum(EnumType, False, TypEnumInLookUp)
    ' Enum lookups are always left-aligned via HorzAlignment.Near.
    Fill_CVs({Rpi}, CVs, TextEditStyle, HorzAlignment.Near)
  End Sub

  Public Shared Sub Fill_CVs(RepItems As IEnumerable(Of RepositoryItemLookUpEdit),
                             CVs As ComboValueList,
                             TextEditStyle As TextEditStyles,
                             HAlignment As HorzAlignment)
    ' The list fills every editor first; alignment and style are applied afterwards in a second
    ' pass over RepItems.
    CVs.To_RepositoryItemLookUpEdits(RepItems, DevExpress.Utils.DefaultBoolean.False)
    For Each rpi As RepositoryItemLookUpEdit In RepItems
      With rpi
        .Appearance.TextOptions.HAlignment = HAlignment
        .TextEditStyle = TextEditStyle
      End With
    Next
  End Sub

  Public Shared Sub Fill_IList(Rpis As IEnumerable(Of RepositoryItemLookUpEdit),
                               DataSource As System.Collections.IList,
                               ValueMember As String,
                               DisplayMember As String,
                               Optional AllowNullInput As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.False,
                               Optional PopupFilterMode As PopupFilterMode = PopupFilterMode.StartsWith)

    For Each rpi As RepositoryItemLookUpEdit In Rpis
      ' Every editor receives the same DataSource instance, so they share one list.
      Fill_IList(rpi, DataSource, ValueMember, DisplayMember, AllowNullInput, PopupFilterMode)
    Next
  End Sub
  Public Shared Sub Fill_IList(Rpi As RepositoryItemLookUpEdit,
                               DataSource As System.Collections.IList,
                               ValueMember As String,
                               DisplayMember As String,
                               Optional AllowNullInput As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.False,
                               Optional PopupFilterMode As PopupFilterMode = PopupFilterMode.StartsWith)
    ' **************************************
    With Rpi
      .BeginUpdate()
      ' Format and mask are cleared so the dropdown shows the DisplayMember text unformatted, even
      ' if the item was used with a mask before.
      .DisplayFormat.FormatType = DevExpress.Utils.FormatType.None
      .DisplayFormat.FormatString = ""
      .Mask.EditMask = ""
      .Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
      .DataSource = DataSource
      .ValueMember = ValueMember
      .DisplayMember = DisplayMember
      ' Am 15.02.2016 vorher war es ValueMember, was aber nicht sein kann
      .NullText = ""
      ' The header is hidden because the popup has only the one display column.
      .ShowHeader = False
      .PopupFilterMode = PopupFilterMode
      .AllowNullInput = AllowNullInput
      ' Defaultmässig 'False' (DefaultBoolean.Default)
      ' Wenn Rpi_XxLuE am Grid zugewiesen wird, sorgt das dafür, dass durch einmaliges Backspace
      ' die Zelle gelöscht wird
      Dim C As DevExpress.XtraEditors.Controls.LookUpColumnInfoCollection
      C = .Columns
      ' Columns are cleared before adding, so repeated fills leave exactly one column, the
      ' DisplayMember field at width 100.
      C.Clear()
      C.Add(New LookUpColumnInfo(DisplayMember, 100))

      .EndUpdate()
    End With
    ' **************************************
  End Sub


End Class
End Namespace
