Imports System.Text.RegularExpressions
Imports DorraLor.En

''' <summary>
''' Code half of the rich text editor control (its InitializeComponent is split over
''' RsRichtextEdit.designer.vb, .Bars.Designer.vb, .BarItems.Designer.vb and .BarController.Designer.vb).
''' EditValue gives/takes the text in the format TextFormat names; OnSave (the bar's "Speichern")
''' raises Saved and clears IsChanged; any edit of the text sets IsChanged.
''' </summary>
Partial Public Class RsRichtextEdit

    ''' <summary>
    ''' Holds components that InitializeComponent may add. Dispose releases it only when disposing
    ''' is True, and the null check covers the case where no container was ever created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>Raised by OnSave: the caller takes the text (EditValue, GetHtmlBody) from here.</summary>
    Public Event Saved As EventHandler

    ''' <summary>True once the text was edited since it was set (EditValue) or saved (OnSave).</summary>
    Public Property IsChanged As Boolean

    ''' <summary>The format EditValue gives and takes.</summary>
    Public Property TextFormat As TextFormatEnum

    ''' <summary>
    ''' InitializeComponent creates RichEditControl1, the bars and every item declared below.
    ''' EditValue, GetHtmlBody and both handlers use those fields, so nothing may touch them before
    ''' this call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases components only on an explicit Dispose (disposing True), not on the finalizer path.
    ''' The Finally makes sure the base control is still disposed if releasing components throws.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>The text in the format TextFormat names. Setting it loads a new text, which is not a change.</summary>
    Public Property EditValue As String
        Get
            ' Exports the document in the format TextFormat names at the moment of reading, not
            ' the one it was loaded in. Text set while TextFormat was Rtf and read after switching
            ' to Html comes back as the control's HTML export of the same document. Any value
            ' other than Html and Rtf falls to plain text, which carries characters only and no
            ' formatting.
            Select Case TextFormat
                Case TextFormatEnum.Html
                    Return RichEditControl1.HtmlText
                Case TextFormatEnum.Rtf
                    Return RichEditControl1.RtfText
                Case Else
                    Return RichEditControl1.Text
            End Select
        End Get
        Set(value As String)
            ' Loads using the same TextFormat the getter reads with, so setting and reading under
            ' one format round-trips. Under the plain-text case, markup is stored as literal
            ' characters: a value of "<b>Hi</b>" shows the tags themselves rather than bold text.
            Select Case TextFormat
                Case TextFormatEnum.Html
                    RichEditControl1.HtmlText = value
                Case TextFormatEnum.Rtf
                    RichEditControl1.RtfText = value
                Case Else
                    RichEditControl1.Text = value
            End Select
            ' Runs after the load, so a ContentChanged raised while the new text goes in, which
            ' sets IsChanged True, is overridden. Moving this above the Select Case would leave
            ' freshly loaded text marked as edited whenever loading raises that event.
            IsChanged = False
        End Set
    End Property

    ''' <summary>The inner part of the HTML document's body.</summary>
    Public Function GetHtmlBody() As String
        ' Always uses the HTML export, whatever TextFormat is, so the result does not depend on
        ' the format EditValue works in.
        Dim Html As String = RichEditControl1.HtmlText
        ' Singleline lets the dot cross line breaks, IgnoreCase also matches <BODY>, and [^>]*
        ' skips any body attributes. The greedy group runs to the last </body>. Example:
        ' "<html><body class=x><p>Hi</p></body></html>" yields "<p>Hi</p>".
        Dim M As Match = Regex.Match(Html, "<body[^>]*>(.*)</body>", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        ' Without a body element pair the whole export is returned unchanged. An empty body gives
        ' "", because the match still succeeds.
        Return If(M.Success, M.Groups(1).Value, Html)
    End Function

    ''' <summary>Hands the text to the caller (Saved) and marks it unchanged.</summary>
    Public Sub OnSave()
        ' Raised before IsChanged is cleared, so Saved handlers still see IsChanged True and can
        ' read the current text. Handlers run synchronously on the calling thread.
        RaiseEvent Saved(Me, EventArgs.Empty)
        ' Reached only after every Saved handler has returned. If a handler throws, the exception
        ' leaves OnSave first and IsChanged stays True, so the text still counts as unsaved.
        IsChanged = False
    End Sub

    ''' <summary>
    ''' The bar's route into OnSave. Code that calls OnSave directly gets the same effect: Saved is
    ''' raised and IsChanged is cleared.
    ''' </summary>
    Private Sub BtnSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnSave.ItemClick
        OnSave()
    End Sub

    ''' <summary>
    ''' Handles every ContentChanged the control raises, whether the edit was typed or came from a
    ''' bar command. Nothing here ever sets IsChanged back; only the EditValue setter and OnSave
    ''' clear it.
    ''' </summary>
    Private Sub RichEditControl1_ContentChanged(sender As Object, e As EventArgs) Handles RichEditControl1.ContentChanged
        IsChanged = True
    End Sub

    ''' <summary>
    ''' Owns the bars declared below and docks them into the four barDockControl fields. The bar
    ''' items and repository items are registered with it, which is what lets the bars show them.
    ''' </summary>
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    ''' <summary>
    ''' CommonBar1 is the library's ready-made bar for the general document commands.
    ''' </summary>
    Friend WithEvents CommonBar1 As DevExpress.XtraRichEdit.UI.CommonBar
    ''' <summary>
    ''' The editor itself. Its WithEvents declaration is what lets RichEditControl1_ContentChanged
    ''' use Handles, and EditValue, GetHtmlBody and IsChanged all depend on it.
    ''' </summary>
    Friend WithEvents RichEditControl1 As DevExpress.XtraRichEdit.RichEditControl
    ''' <summary>
    ''' The one item here that is a plain BarButtonItem and not a library command item. Its
    ''' ItemClick is the only bar handler in this class, and it is the only save that raises Saved
    ''' and clears IsChanged.
    ''' </summary>
    Friend WithEvents BtnSave As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Undo and redo act on the control's own edit history. Undoing back to the saved text does not
    ''' clear IsChanged, since only EditValue and OnSave do that.
    ''' </summary>
    Friend WithEvents UndoItem1 As DevExpress.XtraRichEdit.UI.UndoItem
    Friend WithEvents RedoItem1 As DevExpress.XtraRichEdit.UI.RedoItem
    ''' <summary>
    ''' Library command that replaces the document with an empty one. It does not reset IsChanged,
    ''' and the caller sees the empty text only through EditValue or after a save through BtnSave.
    ''' </summary>
    Friend WithEvents FileNewItem1 As DevExpress.XtraRichEdit.UI.FileNewItem
    ''' <summary>
    ''' Loads a file chosen by the user straight into the control. Afterwards EditValue returns that
    ''' content in TextFormat, whatever format the file was in.
    ''' </summary>
    Friend WithEvents FileOpenItem1 As DevExpress.XtraRichEdit.UI.FileOpenItem
    ''' <summary>
    ''' The library's own save commands, here and on the next line, write the document to a file.
    ''' They do not run OnSave, so Saved is not raised and IsChanged keeps its value.
    ''' </summary>
    Friend WithEvents FileSaveItem1 As DevExpress.XtraRichEdit.UI.FileSaveItem
    Friend WithEvents FileSaveAsItem1 As DevExpress.XtraRichEdit.UI.FileSaveAsItem
    ''' <summary>
    ''' Print, quick print and print preview only read the document, and no code in this class
    ''' reacts to them.
    ''' </summary>
    Friend WithEvents QuickPrintItem1 As DevExpress.XtraRichEdit.UI.QuickPrintItem
    Friend WithEvents PrintItem1 As DevExpress.XtraRichEdit.UI.PrintItem
    Friend WithEvents PrintPreviewItem1 As DevExpress.XtraRichEdit.UI.PrintPreviewItem
    ''' <summary>
    ''' Clipboard bar with paste, cut, copy and paste special. Formatted content pasted while
    ''' TextFormat is the plain-text case comes back through EditValue as characters only.
    ''' </summary>
    Friend WithEvents ClipboardBar1 As DevExpress.XtraRichEdit.UI.ClipboardBar
    Friend WithEvents PasteItem1 As DevExpress.XtraRichEdit.UI.PasteItem
    Friend WithEvents CutItem1 As DevExpress.XtraRichEdit.UI.CutItem
    Friend WithEvents CopyItem1 As DevExpress.XtraRichEdit.UI.CopyItem
    Friend WithEvents PasteSpecialItem1 As DevExpress.XtraRichEdit.UI.PasteSpecialItem
    ''' <summary>
    ''' Font bar: font name and size, grow and shrink, character styles, colours, text case,
    ''' clearing of formatting and the font dialog.
    ''' </summary>
    Friend WithEvents FontBar1 As DevExpress.XtraRichEdit.UI.FontBar
    Friend WithEvents ChangeFontNameItem1 As DevExpress.XtraRichEdit.UI.ChangeFontNameItem
    ''' <summary>
    ''' Bar edit items show their editor through a repository item. This one is the in-place font
    ''' picker behind ChangeFontNameItem1.
    ''' </summary>
    Friend WithEvents RepositoryItemFontEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
    Friend WithEvents ChangeFontSizeItem1 As DevExpress.XtraRichEdit.UI.ChangeFontSizeItem
    ''' <summary>
    ''' In-place size editor used by ChangeFontSizeItem1, paired the same way as the font picker
    ''' above.
    ''' </summary>
    Friend WithEvents RepositoryItemRichEditFontSizeEdit1 As DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit
    Friend WithEvents FontSizeIncreaseItem1 As DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem
    Friend WithEvents FontSizeDecreaseItem1 As DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem
    ''' <summary>
    ''' The character-style toggles up to ToggleFontSubscriptItem1 change only formatting, which the
    ''' plain-text case of EditValue does not carry.
    ''' </summary>
    Friend WithEvents ToggleFontBoldItem1 As DevExpress.XtraRichEdit.UI.ToggleFontBoldItem
    Friend WithEvents ToggleFontItalicItem1 As DevExpress.XtraRichEdit.UI.ToggleFontItalicItem
    Friend WithEvents ToggleFontUnderlineItem1 As DevExpress.XtraRichEdit.UI.ToggleFontUnderlineItem
    Friend WithEvents ToggleFontDoubleUnderlineItem1 As DevExpress.XtraRichEdit.UI.ToggleFontDoubleUnderlineItem
    Friend WithEvents ToggleFontStrikeoutItem1 As DevExpress.XtraRichEdit.UI.ToggleFontStrikeoutItem
    Friend WithEvents ToggleFontDoubleStrikeoutItem1 As DevExpress.XtraRichEdit.UI.ToggleFontDoubleStrikeoutItem
    Friend WithEvents ToggleFontSuperscriptItem1 As DevExpress.XtraRichEdit.UI.ToggleFontSuperscriptItem
    Friend WithEvents ToggleFontSubscriptItem1 As DevExpress.XtraRichEdit.UI.ToggleFontSubscriptItem
    ''' <summary>
    ''' Font colour and highlight colour pickers act on the selected text.
    ''' </summary>
    Friend WithEvents ChangeFontColorItem1 As DevExpress.XtraRichEdit.UI.ChangeFontColorItem
    Friend WithEvents ChangeFontHighlightColorItem1 As DevExpress.XtraRichEdit.UI.ChangeFontHighlightColorItem
    ''' <summary>
    ''' Text-case menu grouping upper case, lower case, capitalize each word and toggle case,
    ''' declared on the following lines.
    ''' </summary>
    Friend WithEvents ChangeTextCaseItem1 As DevExpress.XtraRichEdit.UI.ChangeTextCaseItem
    Friend WithEvents MakeTextUpperCaseItem1 As DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem
    Friend WithEvents MakeTextLowerCaseItem1 As DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem
    Friend WithEvents CapitalizeEachWordCaseItem1 As DevExpress.XtraRichEdit.UI.CapitalizeEachWordCaseItem
    Friend WithEvents ToggleTextCaseItem1 As DevExpress.XtraRichEdit.UI.ToggleTextCaseItem
    ''' <summary>
    ''' Removes character formatting from the selection; the characters themselves stay.
    ''' </summary>
    Friend WithEvents ClearFormattingItem1 As DevExpress.XtraRichEdit.UI.ClearFormattingItem
    Friend WithEvents ShowFontFormItem1 As DevExpress.XtraRichEdit.UI.ShowFontFormItem
    ''' <summary>
    ''' Paragraph bar: lists, indents, text direction, alignment, whitespace display, line and
    ''' paragraph spacing, shading, styles and the paragraph dialog.
    ''' </summary>
    Friend WithEvents ParagraphBar1 As DevExpress.XtraRichEdit.UI.ParagraphBar
    ''' <summary>
    ''' Bulleted, numbered and multi-level lists plus indent controls. The Rtl items that follow are
    ''' the right-to-left counterparts of the same commands.
    ''' </summary>
    Friend WithEvents ToggleBulletedListItem1 As DevExpress.XtraRichEdit.UI.ToggleBulletedListItem
    Friend WithEvents ToggleNumberingListItem1 As DevExpress.XtraRichEdit.UI.ToggleNumberingListItem
    Friend WithEvents ToggleMultiLevelListItem1 As DevExpress.XtraRichEdit.UI.ToggleMultiLevelListItem
    Friend WithEvents DecreaseIndentItem1 As DevExpress.XtraRichEdit.UI.DecreaseIndentItem
    Friend WithEvents IncreaseIndentItem1 As DevExpress.XtraRichEdit.UI.IncreaseIndentItem
    Friend WithEvents RtlToggleBulletedListItem1 As DevExpress.XtraRichEdit.UI.RtlToggleBulletedListItem
    Friend WithEvents RtlToggleNumberingListItem1 As DevExpress.XtraRichEdit.UI.RtlToggleNumberingListItem
    Friend WithEvents RtlToggleMultiLevelListItem1 As DevExpress.XtraRichEdit.UI.RtlToggleMultiLevelListItem
    Friend WithEvents RtlDecreaseIndentItem1 As DevExpress.XtraRichEdit.UI.RtlDecreaseIndentItem
    Friend WithEvents RtlIncreaseIndentItem1 As DevExpress.XtraRichEdit.UI.RtlIncreaseIndentItem
    ''' <summary>
    ''' The direction toggles switch a paragraph between left-to-right and right-to-left layout.
    ''' </summary>
    Friend WithEvents ToggleParagraphLeftToRightItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphLeftToRightItem
    Friend WithEvents ToggleParagraphRightToLeftItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphRightToLeftItem
    ''' <summary>
    ''' Alignment toggles. The justify, Arabic justify, low, medium and high, distribute and Thai
    ''' distribute items are library variants of justified alignment.
    ''' </summary>
    Friend WithEvents ToggleParagraphAlignmentLeftItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentLeftItem
    Friend WithEvents ToggleParagraphAlignmentCenterItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentCenterItem
    Friend WithEvents ToggleParagraphAlignmentRightItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentRightItem
    Friend WithEvents ToggleParagraphAlignmentJustifyItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyItem
    Friend WithEvents ToggleParagraphAlignmentArabicJustifyGroupItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentArabicJustifyGroupItem
    Friend WithEvents ToggleParagraphAlignmentArabicJustifyItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentArabicJustifyItem
    Friend WithEvents ToggleParagraphAlignmentJustifyLowItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyLowItem
    Friend WithEvents ToggleParagraphAlignmentJustifyMediumItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyMediumItem
    Friend WithEvents ToggleParagraphAlignmentJustifyHighItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyHighItem
    Friend WithEvents ToggleParagraphAlignmentDistributeItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentDistributeItem
    Friend WithEvents ToggleParagraphAlignmentThaiDistributeItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentThaiDistributeItem
    ''' <summary>
    ''' Shows or hides formatting marks on screen without changing the document text.
    ''' </summary>
    Friend WithEvents ToggleShowWhitespaceItem1 As DevExpress.XtraRichEdit.UI.ToggleShowWhitespaceItem
    ''' <summary>
    ''' Line-spacing menu holding single, one-and-a-half and double spacing and the spacing dialog.
    ''' </summary>
    Friend WithEvents ChangeParagraphLineSpacingItem1 As DevExpress.XtraRichEdit.UI.ChangeParagraphLineSpacingItem
    Friend WithEvents SetSingleParagraphSpacingItem1 As DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem
    Friend WithEvents SetSesquialteralParagraphSpacingItem1 As DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem
    Friend WithEvents SetDoubleParagraphSpacingItem1 As DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem
    Friend WithEvents ShowLineSpacingFormItem1 As DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem
    ''' <summary>
    ''' Add and remove spacing before and after the paragraph, then paragraph back colour and the
    ''' paragraph dialog.
    ''' </summary>
    Friend WithEvents AddSpacingBeforeParagraphItem1 As DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem
    Friend WithEvents RemoveSpacingBeforeParagraphItem1 As DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem
    Friend WithEvents AddSpacingAfterParagraphItem1 As DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem
    Friend WithEvents RemoveSpacingAfterParagraphItem1 As DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem
    Friend WithEvents ChangeParagraphBackColorItem1 As DevExpress.XtraRichEdit.UI.ChangeParagraphBackColorItem
    Friend WithEvents ShowParagraphFormItem1 As DevExpress.XtraRichEdit.UI.ShowParagraphFormItem
    ''' <summary>
    ''' Style picker and style dialog; RepositoryItemRichEditStyleEdit1 is the in-place editor the
    ''' style item shows in its bar.
    ''' </summary>
    Friend WithEvents ChangeStyleItem1 As DevExpress.XtraRichEdit.UI.ChangeStyleItem
    Friend WithEvents RepositoryItemRichEditStyleEdit1 As DevExpress.XtraRichEdit.Design.RepositoryItemRichEditStyleEdit
    Friend WithEvents ShowEditStyleFormItem1 As DevExpress.XtraRichEdit.UI.ShowEditStyleFormItem
    ''' <summary>
    ''' Page-setup bar: margins, orientation, paper size, columns, breaks, line numbering and
    ''' hyphenation. Read through the plain-text case of EditValue, none of these settings reach the
    ''' caller.
    ''' </summary>
    Friend WithEvents PageSetupBar1 As DevExpress.XtraRichEdit.UI.PageSetupBar
    ''' <summary>
    ''' Margin menu with normal, narrow, moderate and wide presets and the margin dialog.
    ''' </summary>
    Friend WithEvents ChangeSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionPageMarginsItem
    Friend WithEvents SetNormalSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetNormalSectionPageMarginsItem
    Friend WithEvents SetNarrowSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetNarrowSectionPageMarginsItem
    Friend WithEvents SetModerateSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetModerateSectionPageMarginsItem
    Friend WithEvents SetWideSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetWideSectionPageMarginsItem
    Friend WithEvents ShowPageMarginsSetupFormItem1 As DevExpress.XtraRichEdit.UI.ShowPageMarginsSetupFormItem
    ''' <summary>
    ''' Orientation menu with portrait and landscape, then the paper-size item.
    ''' </summary>
    Friend WithEvents ChangeSectionPageOrientationItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionPageOrientationItem
    Friend WithEvents SetPortraitPageOrientationItem1 As DevExpress.XtraRichEdit.UI.SetPortraitPageOrientationItem
    Friend WithEvents SetLandscapePageOrientationItem1 As DevExpress.XtraRichEdit.UI.SetLandscapePageOrientationItem
    Friend WithEvents ChangeSectionPaperKindItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionPaperKindItem
    ''' <summary>
    ''' Column menu with one, two and three columns and the column dialog.
    ''' </summary>
    Friend WithEvents ChangeSectionColumnsItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionColumnsItem
    Friend WithEvents SetSectionOneColumnItem1 As DevExpress.XtraRichEdit.UI.SetSectionOneColumnItem
    Friend WithEvents SetSectionTwoColumnsItem1 As DevExpress.XtraRichEdit.UI.SetSectionTwoColumnsItem
    Friend WithEvents SetSectionThreeColumnsItem1 As DevExpress.XtraRichEdit.UI.SetSectionThreeColumnsItem
    Friend WithEvents ShowColumnsSetupFormItem1 As DevExpress.XtraRichEdit.UI.ShowColumnsSetupFormItem
    ''' <summary>
    ''' Break menu: page, column, and section breaks on the next page, continuous, even page or odd
    ''' page.
    ''' </summary>
    Friend WithEvents InsertBreakItem1 As DevExpress.XtraRichEdit.UI.InsertBreakItem
    Friend WithEvents InsertPageBreakItem1 As DevExpress.XtraRichEdit.UI.InsertPageBreakItem
    Friend WithEvents InsertColumnBreakItem1 As DevExpress.XtraRichEdit.UI.InsertColumnBreakItem
    Friend WithEvents InsertSectionBreakNextPageItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakNextPageItem
    Friend WithEvents InsertSectionBreakContinuousItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakContinuousItem
    Friend WithEvents InsertSectionBreakEvenPageItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakEvenPageItem
    Friend WithEvents InsertSectionBreakOddPageItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakOddPageItem
    ''' <summary>
    ''' Line-numbering menu with none, continuous, restart per page and per section, a per-paragraph
    ''' suppress toggle and the line-numbering dialog.
    ''' </summary>
    Friend WithEvents ChangeSectionLineNumberingItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionLineNumberingItem
    Friend WithEvents SetSectionLineNumberingNoneItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingNoneItem
    Friend WithEvents SetSectionLineNumberingContinuousItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingContinuousItem
    Friend WithEvents SetSectionLineNumberingRestartNewPageItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewPageItem
    Friend WithEvents SetSectionLineNumberingRestartNewSectionItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewSectionItem
    Friend WithEvents ToggleParagraphSuppressLineNumbersItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphSuppressLineNumbersItem
    Friend WithEvents ShowLineNumberingFormItem1 As DevExpress.XtraRichEdit.UI.ShowLineNumberingFormItem
    ''' <summary>
    ''' Hyphenation menu with none, automatic and the options dialog.
    ''' </summary>
    Friend WithEvents ChangeHyphenationOptionsItem1 As DevExpress.XtraRichEdit.UI.ChangeHyphenationOptionsItem
    Friend WithEvents SetHyphenateDocumentNoneItem1 As DevExpress.XtraRichEdit.UI.SetHyphenateDocumentNoneItem
    Friend WithEvents SetHyphenateDocumentAutomaticItem1 As DevExpress.XtraRichEdit.UI.SetHyphenateDocumentAutomaticItem
    Friend WithEvents ShowHyphenationOptionsFormItem1 As DevExpress.XtraRichEdit.UI.ShowHyphenationOptionsFormItem
    ''' <summary>
    ''' View bar: simple, draft and print layout change only how the document is shown.
    ''' </summary>
    Friend WithEvents DocumentViewsBar1 As DevExpress.XtraRichEdit.UI.DocumentViewsBar
    Friend WithEvents SwitchToSimpleViewItem1 As DevExpress.XtraRichEdit.UI.SwitchToSimpleViewItem
    Friend WithEvents SwitchToDraftViewItem1 As DevExpress.XtraRichEdit.UI.SwitchToDraftViewItem
    Friend WithEvents SwitchToPrintLayoutViewItem1 As DevExpress.XtraRichEdit.UI.SwitchToPrintLayoutViewItem
    ''' <summary>
    ''' Zoom bar with zoom out and zoom in, again display only.
    ''' </summary>
    Friend WithEvents ZoomBar1 As DevExpress.XtraRichEdit.UI.ZoomBar
    Friend WithEvents ZoomOutItem1 As DevExpress.XtraRichEdit.UI.ZoomOutItem
    Friend WithEvents ZoomInItem1 As DevExpress.XtraRichEdit.UI.ZoomInItem
    ''' <summary>
    ''' Header and footer navigation: go to header or footer, move to the next or previous one, and
    ''' link a section's header or footer to the previous section.
    ''' </summary>
    Friend WithEvents HeaderFooterToolsDesignNavigationBar1 As DevExpress.XtraRichEdit.UI.HeaderFooterToolsDesignNavigationBar
    Friend WithEvents GoToPageHeaderItem1 As DevExpress.XtraRichEdit.UI.GoToPageHeaderItem
    Friend WithEvents GoToPageFooterItem1 As DevExpress.XtraRichEdit.UI.GoToPageFooterItem
    Friend WithEvents GoToNextHeaderFooterItem1 As DevExpress.XtraRichEdit.UI.GoToNextHeaderFooterItem
    Friend WithEvents GoToPreviousHeaderFooterItem1 As DevExpress.XtraRichEdit.UI.GoToPreviousHeaderFooterItem
    Friend WithEvents ToggleLinkToPreviousItem1 As DevExpress.XtraRichEdit.UI.ToggleLinkToPreviousItem
    ''' <summary>
    ''' Table-border bar. The border line style and weight items each show their editor through the
    ''' repository items that follow them.
    ''' </summary>
    Friend WithEvents TableDrawBordersBar1 As DevExpress.XtraRichEdit.UI.TableDrawBordersBar
    Friend WithEvents ChangeTableBorderLineStyleItem1 As DevExpress.XtraRichEdit.UI.ChangeTableBorderLineStyleItem
    Friend WithEvents RepositoryItemBorderLineStyle1 As DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineStyle
    Friend WithEvents ChangeTableBorderLineWeightItem1 As DevExpress.XtraRichEdit.UI.ChangeTableBorderLineWeightItem
    Friend WithEvents RepositoryItemBorderLineWeight1 As DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineWeight
    Friend WithEvents ChangeTableBorderColorItem1 As DevExpress.XtraRichEdit.UI.ChangeTableBorderColorItem
    ''' <summary>
    ''' Border menu: toggle bottom, top, left, right, all, outside, inside, inside horizontal and
    ''' inside vertical borders, or reset them all.
    ''' </summary>
    Friend WithEvents ChangeTableBordersItem1 As DevExpress.XtraRichEdit.UI.ChangeTableBordersItem
    Friend WithEvents ToggleTableCellsBottomBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomBorderItem
    Friend WithEvents ToggleTableCellsTopBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopBorderItem
    Friend WithEvents ToggleTableCellsLeftBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsLeftBorderItem
    Friend WithEvents ToggleTableCellsRightBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsRightBorderItem
    Friend WithEvents ResetTableCellsAllBordersItem1 As DevExpress.XtraRichEdit.UI.ResetTableCellsAllBordersItem
    Friend WithEvents ToggleTableCellsAllBordersItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsAllBordersItem
    Friend WithEvents ToggleTableCellsOutsideBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsOutsideBorderItem
    Friend WithEvents ToggleTableCellsInsideBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideBorderItem
    Friend WithEvents ToggleTableCellsInsideHorizontalBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideHorizontalBorderItem
    Friend WithEvents ToggleTableCellsInsideVerticalBorderItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideVerticalBorderItem
    ''' <summary>
    ''' Grid lines are a display aid and do not change the table; shading and the border dialog
    ''' follow.
    ''' </summary>
    Friend WithEvents ToggleShowTableGridLinesItem1 As DevExpress.XtraRichEdit.UI.ToggleShowTableGridLinesItem
    Friend WithEvents ChangeTableCellsShadingItem1 As DevExpress.XtraRichEdit.UI.ChangeTableCellsShadingItem
    Friend WithEvents ShowBorderShadingFormItem1 As DevExpress.XtraRichEdit.UI.ShowBorderShadingFormItem
    ''' <summary>
    ''' Cell-size bar with the autofit menu: contents, window and fixed column width.
    ''' </summary>
    Friend WithEvents TableCellSizeBar1 As DevExpress.XtraRichEdit.UI.TableCellSizeBar
    Friend WithEvents ToggleTableAutoFitItem1 As DevExpress.XtraRichEdit.UI.ToggleTableAutoFitItem
    Friend WithEvents ToggleTableAutoFitContentsItem1 As DevExpress.XtraRichEdit.UI.ToggleTableAutoFitContentsItem
    Friend WithEvents ToggleTableAutoFitWindowItem1 As DevExpress.XtraRichEdit.UI.ToggleTableAutoFitWindowItem
    Friend WithEvents ToggleTableFixedColumnWidthItem1 As DevExpress.XtraRichEdit.UI.ToggleTableFixedColumnWidthItem
    ''' <summary>
    ''' Nine cell-alignment toggles, one per combination of top, middle and bottom with left, centre
    ''' and right.
    ''' </summary>
    Friend WithEvents ToggleTableCellsTopLeftAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopLeftAlignmentItem
    Friend WithEvents ToggleTableCellsMiddleLeftAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleLeftAlignmentItem
    Friend WithEvents ToggleTableCellsBottomLeftAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomLeftAlignmentItem
    Friend WithEvents ToggleTableCellsTopCenterAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopCenterAlignmentItem
    Friend WithEvents ToggleTableCellsMiddleCenterAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleCenterAlignmentItem
    Friend WithEvents ToggleTableCellsBottomCenterAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomCenterAlignmentItem
    Friend WithEvents ToggleTableCellsTopRightAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopRightAlignmentItem
    Friend WithEvents ToggleTableCellsMiddleRightAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleRightAlignmentItem
    Friend WithEvents ToggleTableCellsBottomRightAlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomRightAlignmentItem
    ''' <summary>
    ''' Table options dialog.
    ''' </summary>
    Friend WithEvents ShowTableOptionsFormItem1 As DevExpress.XtraRichEdit.UI.ShowTableOptionsFormItem
    ''' <summary>
    ''' Text-wrap menu for floating objects: inline, square, tight, through, top and bottom, behind
    ''' and in front of text.
    ''' </summary>
    Friend WithEvents ChangeFloatingObjectTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.ChangeFloatingObjectTextWrapTypeItem
    Friend WithEvents SetFloatingObjectInlineTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectInlineTextWrapTypeItem
    Friend WithEvents SetFloatingObjectSquareTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectSquareTextWrapTypeItem
    Friend WithEvents SetFloatingObjectTightTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectTightTextWrapTypeItem
    Friend WithEvents SetFloatingObjectThroughTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectThroughTextWrapTypeItem
    Friend WithEvents SetFloatingObjectTopAndBottomTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectTopAndBottomTextWrapTypeItem
    Friend WithEvents SetFloatingObjectBehindTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectBehindTextWrapTypeItem
    Friend WithEvents SetFloatingObjectInFrontOfTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectInFrontOfTextWrapTypeItem
    ''' <summary>
    ''' Floating-object position menu, one item for each of the nine page positions.
    ''' </summary>
    Friend WithEvents ChangeFloatingObjectAlignmentItem1 As DevExpress.XtraRichEdit.UI.ChangeFloatingObjectAlignmentItem
    Friend WithEvents SetFloatingObjectTopLeftAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectTopLeftAlignmentItem
    Friend WithEvents SetFloatingObjectTopCenterAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectTopCenterAlignmentItem
    Friend WithEvents SetFloatingObjectTopRightAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectTopRightAlignmentItem
    Friend WithEvents SetFloatingObjectMiddleLeftAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectMiddleLeftAlignmentItem
    Friend WithEvents SetFloatingObjectMiddleCenterAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectMiddleCenterAlignmentItem
    Friend WithEvents SetFloatingObjectMiddleRightAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectMiddleRightAlignmentItem
    Friend WithEvents SetFloatingObjectBottomLeftAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomLeftAlignmentItem
    Friend WithEvents SetFloatingObjectBottomCenterAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomCenterAlignmentItem
    Friend WithEvents SetFloatingObjectBottomRightAlignmentItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomRightAlignmentItem
    ''' <summary>
    ''' Z-order sub menus: bring forward, to front or in front of text, and send backward, to back
    ''' or behind text.
    ''' </summary>
    Friend WithEvents FloatingObjectBringForwardSubItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectBringForwardSubItem
    Friend WithEvents FloatingObjectBringForwardItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectBringForwardItem
    Friend WithEvents FloatingObjectBringToFrontItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectBringToFrontItem
    Friend WithEvents FloatingObjectBringInFrontOfTextItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectBringInFrontOfTextItem
    Friend WithEvents FloatingObjectSendBackwardSubItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectSendBackwardSubItem
    Friend WithEvents FloatingObjectSendBackwardItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectSendBackwardItem
    Friend WithEvents FloatingObjectSendToBackItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectSendToBackItem
    Friend WithEvents FloatingObjectSendBehindTextItem1 As DevExpress.XtraRichEdit.UI.FloatingObjectSendBehindTextItem
    ''' <summary>
    ''' A plain XtraBars Bar rather than one of the library's ready-made bars; the items it shows
    ''' are set when InitializeComponent runs.
    ''' </summary>
    Friend WithEvents MyBar As DevExpress.XtraBars.Bar
    ''' <summary>
    ''' Find, then insert items for table, floating picture, hyperlink, page break, symbol, text
    ''' box, object and bookmark.
    ''' </summary>
    Friend WithEvents FindItem1 As DevExpress.XtraRichEdit.UI.FindItem
    Friend WithEvents InsertTableItem1 As DevExpress.XtraRichEdit.UI.InsertTableItem
    Friend WithEvents InsertFloatingPictureItem1 As DevExpress.XtraRichEdit.UI.InsertFloatingPictureItem
    Friend WithEvents InsertHyperlinkItem1 As DevExpress.XtraRichEdit.UI.InsertHyperlinkItem
    Friend WithEvents InsertPageBreakItem21 As DevExpress.XtraRichEdit.UI.InsertPageBreakItem2
    Friend WithEvents InsertSymbolItem1 As DevExpress.XtraRichEdit.UI.InsertSymbolItem
    Friend WithEvents InsertTextBoxItem1 As DevExpress.XtraRichEdit.UI.InsertTextBoxItem
    Friend WithEvents InsertObjectItem1 As DevExpress.XtraRichEdit.UI.InsertObjectItem
    Friend WithEvents InsertBookmarkItem1 As DevExpress.XtraRichEdit.UI.InsertBookmarkItem
    ''' <summary>
    ''' Ruler toggles change only what is shown around the document.
    ''' </summary>
    Friend WithEvents ToggleShowHorizontalRulerItem1 As DevExpress.XtraRichEdit.UI.ToggleShowHorizontalRulerItem
    Friend WithEvents ToggleShowVerticalRulerItem1 As DevExpress.XtraRichEdit.UI.ToggleShowVerticalRulerItem
    ''' <summary>
    ''' Table selection menu for cell, column, row and whole table.
    ''' </summary>
    Friend WithEvents SelectTableElementsItem1 As DevExpress.XtraRichEdit.UI.SelectTableElementsItem
    Friend WithEvents SelectTableCellItem1 As DevExpress.XtraRichEdit.UI.SelectTableCellItem
    Friend WithEvents SelectTableColumnItem1 As DevExpress.XtraRichEdit.UI.SelectTableColumnItem
    Friend WithEvents SelectTableRowItem1 As DevExpress.XtraRichEdit.UI.SelectTableRowItem
    Friend WithEvents SelectTableItem1 As DevExpress.XtraRichEdit.UI.SelectTableItem
    ''' <summary>
    ''' Table deletion menu with the delete-cells dialog and delete columns, rows or table; merge
    ''' cells follows.
    ''' </summary>
    Friend WithEvents DeleteTableElementsItem1 As DevExpress.XtraRichEdit.UI.DeleteTableElementsItem
    Friend WithEvents ShowDeleteTableCellsFormItem1 As DevExpress.XtraRichEdit.UI.ShowDeleteTableCellsFormItem
    Friend WithEvents DeleteTableColumnsItem1 As DevExpress.XtraRichEdit.UI.DeleteTableColumnsItem
    Friend WithEvents DeleteTableRowsItem1 As DevExpress.XtraRichEdit.UI.DeleteTableRowsItem
    Friend WithEvents DeleteTableItem1 As DevExpress.XtraRichEdit.UI.DeleteTableItem
    Friend WithEvents MergeTableCellsItem1 As DevExpress.XtraRichEdit.UI.MergeTableCellsItem
    ''' <summary>
    ''' The four dock controls give BarManager1 areas along the control's top, bottom, left and
    ''' right edges to dock bars in.
    ''' </summary>
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    ''' <summary>
    ''' Document encryption, the document properties dialog and replace.
    ''' </summary>
    Friend WithEvents EncryptDocumentItem1 As DevExpress.XtraRichEdit.UI.EncryptDocumentItem
    Friend WithEvents ShowDocumentPropertiesFormItem1 As DevExpress.XtraRichEdit.UI.ShowDocumentPropertiesFormItem
    Friend WithEvents ReplaceItem1 As DevExpress.XtraRichEdit.UI.ReplaceItem
    ''' <summary>
    ''' Header and footer editing, plus page number and page count fields.
    ''' </summary>
    Friend WithEvents EditPageHeaderItem1 As DevExpress.XtraRichEdit.UI.EditPageHeaderItem
    Friend WithEvents EditPageFooterItem1 As DevExpress.XtraRichEdit.UI.EditPageFooterItem
    Friend WithEvents InsertPageNumberItem1 As DevExpress.XtraRichEdit.UI.InsertPageNumberItem
    Friend WithEvents InsertPageCountItem1 As DevExpress.XtraRichEdit.UI.InsertPageCountItem
    ''' <summary>
    ''' Page colour, watermark and watermark removal change how the page looks.
    ''' </summary>
    Friend WithEvents ChangePageColorItem1 As DevExpress.XtraRichEdit.UI.ChangePageColorItem
    Friend WithEvents WatermarkItem1 As DevExpress.XtraRichEdit.UI.WatermarkItem
    Friend WithEvents DeleteWatermarkItem1 As DevExpress.XtraRichEdit.UI.DeleteWatermarkItem
    ''' <summary>
    ''' Table of contents: insert, update, and add paragraphs to it.
    ''' </summary>
    Friend WithEvents InsertTableOfContentsItem1 As DevExpress.XtraRichEdit.UI.InsertTableOfContentsItem
    Friend WithEvents UpdateTableOfContentsItem1 As DevExpress.XtraRichEdit.UI.UpdateTableOfContentsItem
    Friend WithEvents AddParagraphsToTableOfContentItem1 As DevExpress.XtraRichEdit.UI.AddParagraphsToTableOfContentItem
    ''' <summary>
    ''' SetParagraphHeadingLevelItem1 to SetParagraphHeadingLevelItem10 are ten instances of one
    ''' type, told apart only by the settings InitializeComponent gives each.
    ''' </summary>
    Friend WithEvents SetParagraphHeadingLevelItem1 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem2 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem3 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem4 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem5 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem6 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem7 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem8 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem9 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    Friend WithEvents SetParagraphHeadingLevelItem10 As DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
    ''' <summary>
    ''' Caption and table-of-figures items for figures, tables and equations, plus the update of a
    ''' table of figures.
    ''' </summary>
    Friend WithEvents InsertCaptionPlaceholderItem1 As DevExpress.XtraRichEdit.UI.InsertCaptionPlaceholderItem
    Friend WithEvents InsertFiguresCaptionItems1 As DevExpress.XtraRichEdit.UI.InsertFiguresCaptionItems
    Friend WithEvents InsertTablesCaptionItems1 As DevExpress.XtraRichEdit.UI.InsertTablesCaptionItems
    Friend WithEvents InsertEquationsCaptionItems1 As DevExpress.XtraRichEdit.UI.InsertEquationsCaptionItems
    Friend WithEvents InsertTableOfFiguresPlaceholderItem1 As DevExpress.XtraRichEdit.UI.InsertTableOfFiguresPlaceholderItem
    Friend WithEvents InsertTableOfFiguresItems1 As DevExpress.XtraRichEdit.UI.InsertTableOfFiguresItems
    Friend WithEvents InsertTableOfTablesItems1 As DevExpress.XtraRichEdit.UI.InsertTableOfTablesItems
    Friend WithEvents InsertTableOfEquationsItems1 As DevExpress.XtraRichEdit.UI.InsertTableOfEquationsItems
    Friend WithEvents UpdateTableOfFiguresItem1 As DevExpress.XtraRichEdit.UI.UpdateTableOfFiguresItem
    ''' <summary>
    ''' Footnote and endnote insertion, note navigation and showing the notes.
    ''' </summary>
    Friend WithEvents InsertFootnoteItem1 As DevExpress.XtraRichEdit.UI.InsertFootnoteItem
    Friend WithEvents InsertEndnoteItem1 As DevExpress.XtraRichEdit.UI.InsertEndnoteItem
    Friend WithEvents NavigationNotesItem1 As DevExpress.XtraRichEdit.UI.NavigationNotesItem
    Friend WithEvents ShowNotesItem1 As DevExpress.XtraRichEdit.UI.ShowNotesItem
    ''' <summary>
    ''' Mail-merge field items: insert a field, show field codes or results, and view merged data.
    ''' </summary>
    Friend WithEvents InsertMergeFieldItem1 As DevExpress.XtraRichEdit.UI.InsertMergeFieldItem
    Friend WithEvents ShowAllFieldCodesItem1 As DevExpress.XtraRichEdit.UI.ShowAllFieldCodesItem
    Friend WithEvents ShowAllFieldResultsItem1 As DevExpress.XtraRichEdit.UI.ShowAllFieldResultsItem
    Friend WithEvents ToggleViewMergedDataItem1 As DevExpress.XtraRichEdit.UI.ToggleViewMergedDataItem
    ''' <summary>
    ''' Spelling check and proofing language.
    ''' </summary>
    Friend WithEvents CheckSpellingItem1 As DevExpress.XtraRichEdit.UI.CheckSpellingItem
    Friend WithEvents ChangeLanguageItem1 As DevExpress.XtraRichEdit.UI.ChangeLanguageItem
    ''' <summary>
    ''' Document protection, range editing permissions and unprotection.
    ''' </summary>
    Friend WithEvents ProtectDocumentItem1 As DevExpress.XtraRichEdit.UI.ProtectDocumentItem
    Friend WithEvents ChangeRangeEditingPermissionsItem1 As DevExpress.XtraRichEdit.UI.ChangeRangeEditingPermissionsItem
    Friend WithEvents UnprotectDocumentItem1 As DevExpress.XtraRichEdit.UI.UnprotectDocumentItem
    ''' <summary>
    ''' Comment items: new comment, the delete menu with one, shown or all comments, and previous or
    ''' next comment.
    ''' </summary>
    Friend WithEvents NewCommentItem1 As DevExpress.XtraRichEdit.UI.NewCommentItem
    Friend WithEvents DeleteCommentsItem1 As DevExpress.XtraRichEdit.UI.DeleteCommentsItem
    Friend WithEvents DeleteOneCommentItem1 As DevExpress.XtraRichEdit.UI.DeleteOneCommentItem
    Friend WithEvents DeleteAllCommentsShownItem1 As DevExpress.XtraRichEdit.UI.DeleteAllCommentsShownItem
    Friend WithEvents DeleteAllCommentsItem1 As DevExpress.XtraRichEdit.UI.DeleteAllCommentsItem
    Friend WithEvents PreviousCommentItem1 As DevExpress.XtraRichEdit.UI.PreviousCommentItem
    Friend WithEvents NextCommentItem1 As DevExpress.XtraRichEdit.UI.NextCommentItem
    ''' <summary>
    ''' Change tracking: toggle tracking, pick the review display and markup, open the reviewing
    ''' pane, accept or reject, and move between changes.
    ''' </summary>
    Friend WithEvents ToggleTrackChangesBarItem1 As DevExpress.XtraRichEdit.UI.ToggleTrackChangesBarItem
    Friend WithEvents ChangeDisplayForReviewModeItem1 As DevExpress.XtraRichEdit.UI.ChangeDisplayForReviewModeItem
    Friend WithEvents DisplayForReviewModeComboBox1 As DevExpress.XtraRichEdit.UI.DisplayForReviewModeComboBox
    Friend WithEvents ShowMarkupSubItem1 As DevExpress.XtraRichEdit.UI.ShowMarkupSubItem
    Friend WithEvents ReviewingPaneItem1 As DevExpress.XtraRichEdit.UI.ReviewingPaneItem
    Friend WithEvents AcceptAndMoveToNextSubItem1 As DevExpress.XtraRichEdit.UI.AcceptAndMoveToNextSubItem
    Friend WithEvents RejectAndMoveToNextSubItem1 As DevExpress.XtraRichEdit.UI.RejectAndMoveToNextSubItem
    Friend WithEvents PreviousChangeItem1 As DevExpress.XtraRichEdit.UI.PreviousChangeItem
    Friend WithEvents NextChangeItem1 As DevExpress.XtraRichEdit.UI.NextChangeItem
    ''' <summary>
    ''' Header and footer options: different first page, different odd and even pages, and close.
    ''' </summary>
    Friend WithEvents ToggleDifferentFirstPageItem1 As DevExpress.XtraRichEdit.UI.ToggleDifferentFirstPageItem
    Friend WithEvents ToggleDifferentOddAndEvenPagesItem1 As DevExpress.XtraRichEdit.UI.ToggleDifferentOddAndEvenPagesItem
    Friend WithEvents ClosePageHeaderFooterItem1 As DevExpress.XtraRichEdit.UI.ClosePageHeaderFooterItem
    ''' <summary>
    ''' Table-style options for first and last rows and columns and banded rows and columns, then
    ''' the table-style gallery and table properties.
    ''' </summary>
    Friend WithEvents ToggleFirstRowItem1 As DevExpress.XtraRichEdit.UI.ToggleFirstRowItem
    Friend WithEvents ToggleLastRowItem1 As DevExpress.XtraRichEdit.UI.ToggleLastRowItem
    Friend WithEvents ToggleBandedRowsItem1 As DevExpress.XtraRichEdit.UI.ToggleBandedRowsItem
    Friend WithEvents ToggleFirstColumnItem1 As DevExpress.XtraRichEdit.UI.ToggleFirstColumnItem
    Friend WithEvents ToggleLastColumnItem1 As DevExpress.XtraRichEdit.UI.ToggleLastColumnItem
    Friend WithEvents ToggleBandedColumnsItem1 As DevExpress.XtraRichEdit.UI.ToggleBandedColumnsItem
    Friend WithEvents GalleryChangeTableStyleItem1 As DevExpress.XtraRichEdit.UI.GalleryChangeTableStyleItem
    Friend WithEvents ShowTablePropertiesFormItem1 As DevExpress.XtraRichEdit.UI.ShowTablePropertiesFormItem
    ''' <summary>
    ''' Row and column insertion around the current cell, the insert-cells and split-cells dialogs,
    ''' and table split.
    ''' </summary>
    Friend WithEvents InsertTableRowAboveItem1 As DevExpress.XtraRichEdit.UI.InsertTableRowAboveItem
    Friend WithEvents InsertTableRowBelowItem1 As DevExpress.XtraRichEdit.UI.InsertTableRowBelowItem
    Friend WithEvents InsertTableColumnToLeftItem1 As DevExpress.XtraRichEdit.UI.InsertTableColumnToLeftItem
    Friend WithEvents InsertTableColumnToRightItem1 As DevExpress.XtraRichEdit.UI.InsertTableColumnToRightItem
    Friend WithEvents ShowInsertTableCellsFormItem1 As DevExpress.XtraRichEdit.UI.ShowInsertTableCellsFormItem
    Friend WithEvents ShowSplitTableCellsForm1 As DevExpress.XtraRichEdit.UI.ShowSplitTableCellsForm
    Friend WithEvents SplitTableItem1 As DevExpress.XtraRichEdit.UI.SplitTableItem
    ''' <summary>
    ''' Fill colour, outline colour and outline weight for floating objects. The weight item uses
    ''' the repository item declared after it.
    ''' </summary>
    Friend WithEvents ChangeFloatingObjectFillColorItem1 As DevExpress.XtraRichEdit.UI.ChangeFloatingObjectFillColorItem
    Friend WithEvents ChangeFloatingObjectOutlineColorItem1 As DevExpress.XtraRichEdit.UI.ChangeFloatingObjectOutlineColorItem
    Friend WithEvents ChangeFloatingObjectOutlineWeightItem1 As DevExpress.XtraRichEdit.UI.ChangeFloatingObjectOutlineWeightItem
    Friend WithEvents RepositoryItemFloatingObjectOutlineWeight1 As DevExpress.XtraRichEdit.Forms.Design.RepositoryItemFloatingObjectOutlineWeight
    ''' <summary>
    ''' Binds the library's command items to RichEditControl1, so each runs its command on this
    ''' editor and shows its state from the current selection. BtnSave is a plain BarButtonItem, so
    ''' its click goes through BtnSave_ItemClick instead.
    ''' </summary>
    Friend WithEvents RichEditBarController1 As DevExpress.XtraRichEdit.UI.RichEditBarController
    ''' <summary>
    ''' Shape-style bar for floating pictures, holding the fill and outline items declared above.
    ''' </summary>
    Friend WithEvents FloatingPictureShapeStylesBar1 As DevExpress.XtraRichEdit.UI.FloatingPictureShapeStylesBar
End Class
