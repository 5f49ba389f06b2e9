' Builds DevExpress repository items (in-place editors) for the columns that a ColumnInfo
' describes, for use either in a grid column or in a standalone editor.
' GetRepositoryItemFromColumnInfo tries several sources in turn: a RepositoryItemCreating handler,
' then the enum, attribute and special-attribute checks in FktRepositoryItems, then an instance
' from RepositoryInfo, and finally an editor picked by data type. Except when a handler or check
' supplies the item, it then copies the ColumnInfo settings onto the item, names it and raises
' RepositoryItemCreated. The memo region adds an HTML editor entry to the context menu of HTML
' memo fields.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DorraLor.Helpers
Imports DorraLor.Extensions
Imports DorraLor.En
Imports DorraLor.Images
Imports DorraLor.Attr.Daten
Imports DorraLor.DxEditorsFw

Namespace Dx
Partial Public Class FktColumnInfoRepositoryItem

#Region "Common"

#Region "Konstanten und Deklarationen"
    Public Shared Property PraefixRepItemForColumn As String = "ColEdit"
    Public Shared Property PraefixRepItemForBaseEdit As String = "BeEdit"
    ''' <summary>
    ''' Picks the name prefix, so the same field gets different item names for a column and for a
    ''' base edit; both prefixes can be changed globally.
    ''' </summary>
    Public Shared Function GetPraefix(ByVal IsForColumn As Boolean) As String
        Return If(IsForColumn, PraefixRepItemForColumn, PraefixRepItemForBaseEdit)
    End Function
#End Region

#Region "Events"
    Public Shared Event RepositoryItemCreating As EventHandler(Of RepositoryItemCreatingEventArgs)
    ''' <summary>
    ''' Raised with Nothing as sender because the event is Shared; a handler supplies its own editor
    ''' by setting RepositoryItem on the returned args.
    ''' </summary>
    Private Shared Function OnRepositoryItemCreating(ByVal TypeColumnInfos As TypeColumnInfos, ColumnInfo As ColumnInfo, ByVal IsForColumn As Boolean) As RepositoryItemCreatingEventArgs
        Dim e = New RepositoryItemCreatingEventArgs(TypeColumnInfos, ColumnInfo, IsForColumn)
        RaiseEvent RepositoryItemCreating(Nothing, e)
        Return e
    End Function

    ''' <summary>
    ''' Raised for every result, including one that a Creating handler supplied.
    ''' </summary>
    Public Shared Event RepositoryItemCreated As EventHandler(Of RepositoryItemCreatedEventArgs)
    Private Shared Function OnRepositoryItemCreated(ByVal TypeColumnInfos As TypeColumnInfos, ColumnInfo As ColumnInfo, ByVal IsForColumn As Boolean, ByVal RepositoryItem As RepositoryItem) As RepositoryItemCreatedEventArgs
        Dim e = New RepositoryItemCreatedEventArgs(TypeColumnInfos, ColumnInfo, IsForColumn, RepositoryItem)
        RaiseEvent RepositoryItemCreated(Nothing, e)
        Return e
    End Function
#End Region

    ''' <summary>
    ''' Default overload: always copies the ColumnInfo settings onto a newly built item.
    ''' </summary>
    Public Shared Function GetRepositoryItemFromColumnInfo(ByVal TypeColumnInfos As TypeColumnInfos, ColumnInfo As ColumnInfo, ByVal IsForColumn As Boolean) As RepositoryItem
        Return GetRepositoryItemFromColumnInfo(TypeColumnInfos, ColumnInfo, IsForColumn, True)
    End Function
    Public Shared Function GetRepositoryItemFromColumnInfo(ByVal TypeColumnInfos As TypeColumnInfos, ColumnInfo As ColumnInfo, ByVal IsForColumn As Boolean, ByVal AuchAssignColumnInfo As Boolean) As RepositoryItem
        Dim Result As RepositoryItem = Nothing

        ' Each later source is asked only while e.RepositoryItem is still Nothing, so the first
        ' one that sets it wins. An item found this way skips the settings copy and the naming
        ' below.
        Dim e As RepositoryItemCreatingEventArgs = OnRepositoryItemCreating(TypeColumnInfos, ColumnInfo, IsForColumn)
        If e.RepositoryItem Is Nothing Then
            FktRepositoryItems.CheckRepositoryItemEnum(e)
        End If

        If e.RepositoryItem Is Nothing Then
            FktRepositoryItems.CheckRepositoryItemAttributs(e)
        End If

        If e.RepositoryItem Is Nothing Then
            FktRepositoryItemsAttributes.CheckCreateRepositoryItemSpezialAttributs(e)
        End If

        If e.RepositoryItem Is Nothing Then
            ' An instance held by RepositoryInfo takes precedence over the data type; it still
            ' gets the settings copy and name below.
            Dim Rpi As RepositoryItem = TryCast(ColumnInfo.RepositoryInfo.GetInstanzRepositoryItem(), RepositoryItem)

            If Rpi Is Nothing Then
                If Not ColumnInfo.DataType Is Nothing Then
                    ' Strings get a memo when MaxLength is unset or long: MaxLength 0 or 300 gives
                    ' True, MaxLength 100 gives False and so a single-line text edit.
                    Dim StringAlsMemo As Boolean = (ColumnInfo.RepositoryInfo.MaxLength > 255 Or ColumnInfo.RepositoryInfo.MaxLength < 1)
                    Rpi = GetRepositoryItemFromDataType(ColumnInfo.DataType, StringAlsMemo)
                    Dim RpiMemo As RepositoryItemMemoEdit = TryCast(Rpi, RepositoryItemMemoEdit)
                    If Not RpiMemo Is Nothing Then
                        Select Case ColumnInfo.Format.TextFormat
                            Case TextFormatEnum.HTML
                                If ColumnInfo.Format.TextFormat = TextFormatEnum.HTML Then
                                    Rpi.AllowHtmlDraw = DevExpress.Utils.DefaultBoolean.True
                                End If
                                ' The menu handler is attached only to memo items created here for
                                ' HTML text.
                                AddHandler RpiMemo.BeforeShowMenu, AddressOf EhRpiMemoBeforeShowMenu_Html
                        End Select
                    End If
                Else
                    Rpi = New RepositoryItemTextEdit
                End If
            End If

            ' With AuchAssignColumnInfo False, the item keeps its defaults or its own settings,
            ' such as the n0 edit format of an integer spin edit.
            If AuchAssignColumnInfo Then
                AssignColumnInfoToRepositoryItem(ColumnInfo, Rpi)
            End If

            ' For example, IsForColumn True and FieldName "Price" give the name "ColEditPrice".
            Rpi.Name = GetPraefix(IsForColumn) & ColumnInfo.FieldName

            Result = Rpi
        Else
            Result = e.RepositoryItem
        End If

        OnRepositoryItemCreated(TypeColumnInfos, ColumnInfo, IsForColumn, Result)

        Return Result
    End Function
    ''' <summary>
    ''' Maps a type to a new, unconfigured editor; any unrecognized type falls back to a plain text
    ''' edit.
    ''' </summary>
    Public Shared Function GetRepositoryItemFromDataType(ByVal DataType As System.Type, ByVal StringAlsMemo As Boolean) As RepositoryItem
        Dim Result As RepositoryItem = Nothing

        ' A nullable type is classified by its underlying type, so a nullable and its plain type
        ' get the same editor.
        If DataType.IsNullableOf Then
            DataType = System.Nullable.GetUnderlyingType(DataType)
        End If

        ' Select Case True runs only the first case that holds, so a type that passes several
        ' tests gets the editor of the earliest one.
        Select Case True
            Case DataType.IsEnum
                Result = New RepositoryItemLookUpEdit
            Case DataType.IsDate
                Result = New RepositoryItemDateEdit
            Case DataType.IsNumeric_Int
                ' Integer spin edits accept no fractional part and use the n0 mask and edit
                ' format.
                Dim RpiSpin As RepositoryItemSpinEdit = New RepositoryItemSpinEdit
                RpiSpin.IsFloatValue = False
                RpiSpin.EditMask = "n0"
                AssignFormatInfo(RpiSpin.EditFormat, DevExpress.Utils.FormatType.Numeric, "n0")
                Result = RpiSpin
            Case DataType.IsNumeric_Float
                Result = New RepositoryItemSpinEdit
            Case DataType.IsBoolean
                Result = New RepositoryItemCheckEdit
            Case DataType.IsTimeSpan
                Result = New RepositoryItemTimeSpanEdit
            Case DataType.IsColor
                Dim RpiColor As RepositoryItemColorEdit = New RepositoryItemColorEdit
                Result = RpiColor
            Case DataType.IsString
                If StringAlsMemo Then
                    Result = New RepositoryItemMemoEdit
                Else
                    Result = New RepositoryItemTextEdit
                End If
            Case Else
                Result = New RepositoryItemTextEdit
        End Select

        Return Result
    End Function
    ''' <summary>
    ''' Only runs when RepositoryInfo returns a data source; the lookup's DataSource is a new
    ''' instance of DataSourceType.
    ''' </summary>
    Private Shared Sub CheckSetRpiDataSource(ColInfo As ColumnInfo, ByVal Rpi As RepositoryItemLookUpEditBase)
        Dim Values = ColInfo.RepositoryInfo.GetDataSource()
        If Not Values Is Nothing Then
            Rpi.DataSource = Activator.CreateInstance(ColInfo.RepositoryInfo.DataSourceType)
        End If
    End Sub
    ''' <summary>
    ''' Combo boxes take the returned values directly as their item list.
    ''' </summary>
    Private Shared Sub CheckSetRpiDataSource(ColInfo As ColumnInfo, ByVal Rpi As RepositoryItemComboBox)
        Dim Values = ColInfo.RepositoryInfo.GetDataSource()
        If Not Values Is Nothing Then
            Rpi.Items.AddItems(Values)
        End If
    End Sub
    ''' <summary>
    ''' Applies the ColumnInfo to an editor: read-only and focus, the string length, the text
    ''' style of a button edit (when not Standard), the data source of a lookup or combo box, then
    ''' display format and mask.
    ''' </summary>
    Public Shared Sub AssignColumnInfoToRepositoryItem(ColInfo As ColumnInfo, ByVal Rpi As RepositoryItem)
        Rpi.ReadOnly = ColInfo.ReadOnly
        Rpi.AllowFocused = ColInfo.RepositoryInfo.AllowFocus
        Dim RpiText = TryCast(Rpi, RepositoryItemTextEdit)
        ' The length limit applies only to text-based editors of a String column with a positive
        ' MaxLength.
        If RpiText IsNot Nothing AndAlso ColInfo.DataType Is GetType(String) AndAlso ColInfo.RepositoryInfo.MaxLength > 0 Then
            RpiText.MaxLength = ColInfo.RepositoryInfo.MaxLength
        End If
        Dim RpiButton = TryCast(Rpi, RepositoryItemButtonEdit)
        If RpiButton IsNot Nothing AndAlso ColInfo.RepositoryInfo.TextEditStyle <> Global.DorraLor.En.Dx.TextEditStyles.Standard Then
            ' Maps between the two enums by member name; a name missing from the DevExpress enum
            ' makes Enum.Parse throw.
            RpiButton.TextEditStyle = CType([Enum].Parse(GetType(DevExpress.XtraEditors.Controls.TextEditStyles), ColInfo.RepositoryInfo.TextEditStyle.ToString), DevExpress.XtraEditors.Controls.TextEditStyles)
        End If
        If TypeOf Rpi Is RepositoryItemLookUpEditBase Then CheckSetRpiDataSource(ColInfo, DirectCast(Rpi, RepositoryItemLookUpEditBase))
        If TypeOf Rpi Is RepositoryItemComboBox Then CheckSetRpiDataSource(ColInfo, DirectCast(Rpi, RepositoryItemComboBox))
        AssignDisplayFormatAndMask(ColInfo, Rpi)
        ' Reports the finished assignment through the global event so other code can adjust the
        ' item afterwards.
        Global.DorraLor.GlobalEvents.OnAssignedColumnInfoToObject(Nothing, ColInfo, Rpi, Global.DorraLor.GlobalEvents.AssignedColumnInfoToObjectEventArgs.enTypObject.RepositoryItem)
    End Sub
    ''' <summary>
    ''' Order matters: the display format is set first, then the mask, and then EditFormat is
    ''' overwritten with a copy of DisplayFormat. Any edit format set earlier is therefore lost.
    ''' </summary>
    Public Shared Sub AssignDisplayFormatAndMask(ColInfo As ColumnInfo, ByVal Rpi As RepositoryItem)
        FktDx.AssignColumnInfoToFormatInfo(ColInfo, Rpi.DisplayFormat)

        ' Without a DisplayFormat in the ColumnInfo, a spin edit becomes float or integer by data
        ' type and integers show n0; every other editor gets an empty format string.
        If ColInfo.Format.DisplayFormat = "" Then
            'Bei Spinedit versuchen die Ganzzahl zu erkennen
            Dim RpiSpin As RepositoryItemSpinEdit = TryCast(Rpi, RepositoryItemSpinEdit)
            If Not RpiSpin Is Nothing Then
                RpiSpin.IsFloatValue = ColInfo.DataType.IsNumeric_Float
                If RpiSpin.IsFloatValue = False Then
                    Rpi.DisplayFormat.FormatString = "n0"
                End If
            Else
                'Für Controls ohne DisplayFormat in der ColInfo kann das DisplayFormat statisch definiert werden 
                Rpi.DisplayFormat.FormatString = ""
            End If
        End If

        Rpi.NullText = ColInfo.Format.NullDisplayText

        ' Only text-based editors have a Mask, so other editors keep theirs unchanged.
        Dim RpiTextEdit As RepositoryItemTextEdit = TryCast(Rpi, RepositoryItemTextEdit)
        If Not RpiTextEdit Is Nothing Then
            AssignDataAnnotationsToMask(RpiTextEdit.Mask, ColInfo)
        End If

        'Mit Editformat synchronisieren
        Rpi.EditFormat.Assign(Rpi.DisplayFormat)

        FktDx.SetHorzAlignmentToAppearance(ColInfo.Format.HorzAlignment, Rpi.Appearance)
    End Sub
    ''' <summary>
    ''' Copies the mask settings from the column's FormatAttribute.
    ''' </summary>
    Public Shared Sub AssignDataAnnotationsToMask(ByVal Mask As DevExpress.XtraEditors.Mask.MaskProperties, ColInfo As ColumnInfo)
        Dim FormatAttribute As FormatAttribute = ColInfo.Format
        Mask.EditMask = FormatAttribute.EditMask
        Mask.MaskType = FormatAttribute.MaskType
        ' MaskType is converted to Boolean, so UseMaskAsDisplayFormat is copied only when the mask
        ' type is nonzero.
        If Mask.MaskType Then
            Mask.UseMaskAsDisplayFormat = FormatAttribute.UseMaskAsDisplayFormat
        End If
    End Sub
    Public Shared Sub AssignFormatInfo(ByVal FormatInfo As DevExpress.Utils.FormatInfo, ByVal FormatType As DevExpress.Utils.FormatType, ByVal FormatString As String)
        FormatInfo.FormatType = FormatType
        FormatInfo.FormatString = FormatString
    End Sub
    ''' <summary>
    ''' Applies the same type and string to every FormatInfo in the sequence; an empty sequence
    ''' changes nothing.
    ''' </summary>
    Public Shared Sub AssignFormatInfos(ByVal FormatInfos As IEnumerable(Of DevExpress.Utils.FormatInfo), ByVal FormatType As DevExpress.Utils.FormatType, ByVal FormatString As String)
        For Each FormatInfo As DevExpress.Utils.FormatInfo In FormatInfos
            AssignFormatInfo(FormatInfo, FormatType, FormatString)
        Next
    End Sub
#End Region

#Region "Memo"
    ''' <summary>
    ''' Adds the HTML editor entry only when the menu has no item tagged with a MemoEdit yet. The
    ''' sender passed as the new item's value is read back as that item's Tag in
    ''' DoOpenHtmlEditor_Html.
    ''' </summary>
    Private Shared Sub EhRpiMemoBeforeShowMenu_Html(sender As Object, e As DevExpress.XtraEditors.Controls.BeforeShowMenuEventArgs)
        Dim DxMenu As DevExpress.Utils.Menu.DXSubMenuItem = e.Menu
        Dim MiMemo As DevExpress.Utils.Menu.DXMenuItem = DxMenu.Items.FirstOrDefault(Function(x) TypeOf x.Tag Is DevExpress.XtraEditors.MemoEdit)
        If MiMemo Is Nothing Then
            Dim MiEditor As DevExpress.Utils.Menu.DXMenuItem = DxMenu.Items.AddMenuItem("mit Html-Editor öffnen", 0, My.Resources.document_edit_16, AddressOf DoOpenHtmlEditor_Html, False, sender)
        End If
    End Sub
    ''' <summary>
    ''' Takes the MemoEdit from the clicked menu item's Tag and opens the editor through
    ''' mFktDirekt.TrySub.
    ''' </summary>
    Private Shared Sub DoOpenHtmlEditor_Html(sender As Object, e As EventArgs)
        Dim Mi As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
        Dim MemoEdit As DevExpress.XtraEditors.MemoEdit = CType(Mi.Tag, DevExpress.XtraEditors.MemoEdit)
        mFktDirekt.TrySub(MemoEdit, Sub()
                                        DoOpenRichTextEditor(MemoEdit, TextFormatEnum.HTML)
                                    End Sub, True, Nothing)
    End Sub
    ''' <summary>
    ''' Opens a modal rich text form with the memo text. Every save writes the HTML body back to the
    ''' memo and validates it, so the bound value updates before the form closes.
    ''' </summary>
    Private Shared Sub DoOpenRichTextEditor(ByVal MemoEdit As DevExpress.XtraEditors.MemoEdit, ByVal TextFormat As TextFormatEnum)
        Dim TextForm As RtfEditForm = New RtfEditForm
        TextForm.RsRichtextEdit1.TextFormat = TextFormat
        TextForm.RsRichtextEdit1.EditValue = MemoEdit.Text
        AddHandler TextForm.RsRichtextEdit1.Saved, Sub()
                                                       MemoEdit.Text = TextForm.RsRichtextEdit1.GetHtmlBody()
                                                       MemoEdit.DoValidate()
                                                   End Sub
        ' The memo edit is the dialog owner, and the form is disposed once the dialog returns.
        TextForm.ShowDialog(MemoEdit)
        TextForm.Dispose()
    End Sub
#End Region

#Region "Code-Classes"
    ''' <summary>
    ''' Passed to RepositoryItemCreating handlers; TagString and Handled are settable but not read
    ''' in this class.
    ''' </summary>
    Public Class RepositoryItemCreatingEventArgs
        Inherits EventArgs
        Public Property TagString As String = ""
        Public ReadOnly Property TypeColumnInfos As TypeColumnInfos
        Public ReadOnly Property ColumnInfo As ColumnInfo
        ''' <summary>
        ''' A handler that sets this item replaces every other way of creating the editor.
        ''' </summary>
        Public Property RepositoryItem As RepositoryItem = Nothing
        Public ReadOnly Property IsForColumn As Boolean
        Public Property Handled As Boolean = False
        Public Sub New(ByVal TypeColumnInfos As TypeColumnInfos, ByVal ColumnInfo As ColumnInfo, ByVal IsForColumn As Boolean)
            _ColumnInfo = ColumnInfo
            _TypeColumnInfos = TypeColumnInfos
            _IsForColumn = IsForColumn
        End Sub
    End Class
    ''' <summary>
    ''' Passed to RepositoryItemCreated handlers; all values are read-only and describe the item
    ''' already chosen.
    ''' </summary>
    Public Class RepositoryItemCreatedEventArgs
        Inherits EventArgs
        Public ReadOnly Property TypeColumnInfos As TypeColumnInfos
        Public ReadOnly Property ColumnInfo As ColumnInfo
        Public ReadOnly Property RepositoryItem As RepositoryItem = Nothing
        Public ReadOnly Property IsForColumn As Boolean
        Public Sub New(ByVal TypeColumnInfos As TypeColumnInfos, ByVal ColumnInfo As ColumnInfo, ByVal IsForColumn As Boolean, ByVal RepositoryItem As RepositoryItem)
            _TypeColumnInfos = TypeColumnInfos
            _ColumnInfo = ColumnInfo
            _IsForColumn = IsForColumn
            _RepositoryItem = RepositoryItem
        End Sub
    End Class
#End Region 

End Class
End Namespace
