// Stand-in for DevExpress DevExpress.XtraRichEdit (and .UI, .Commands, .Design, .Forms.Design), written from the callers.
// RichEditControl is a RichTextBox that keeps RTF (and gives/takes HTML and plain text). The ~270 bar items of the
// designer are thin bar items: the common editing commands (clipboard, undo, font style/size/name/colour, alignment,
// bullets, indent, case, new/open/save) act on the control; the others are shown disabled.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Commands;

namespace DevExpress.XtraRichEdit
{
    public enum DocumentFormat { Undefined, PlainText, Rtf, Html }
    public enum PrintPreviewFormKind { Bars }
    public partial class PrintingOptions { public PrintPreviewFormKind PrintPreviewFormKind { get; set; } }
    public partial class RichEditControlOptions { public PrintingOptions Printing { get; } = new PrintingOptions(); }

    /// <summary>Rich text editor over a RichTextBox: RtfText, HtmlText and Text give/take the content.</summary>
    public partial class RichEditControl : RichTextBox
    {
        /// <summary>
        /// The stub's control is a WinForms RichTextBox that accepts tabs. DevExpress's
        /// RichEditControl is its own control and not a RichTextBox, so any RichTextBox member
        /// reached through this class (Rtf, Lines, SelectionFont, Modified and so on) exists only
        /// in the stub.
        /// </summary>
        public RichEditControl() { AcceptsTab = true; }
        public RichEditControlOptions Options { get; } = new RichEditControlOptions();
        public object MenuManager { get; set; }
        public string FileName { get; set; } = "";
        public string RtfText { get => Rtf; set { if (string.IsNullOrEmpty(value)) Clear(); else if (value.TrimStart().StartsWith("{\\rtf")) { Rtf = value; rtfBeforeHandle = IsHandleCreated ? null : value; } else Text = value; } }
        /// <summary>The text as simple HTML (paragraphs as &lt;p&gt;); set: the markup's text.</summary>
        public string HtmlText
        {
            // Each line of the text becomes one HTML-encoded <p>, and fonts, colours and alignment
            // are dropped. DevExpress's HtmlText exports the formatted document with its styles.
            // For example, the lines "a<b" and "c" give
            // <html><body><p>a&lt;b</p><p>c</p></body></html>.
            get => "<html><body>" + string.Concat(Lines.Select(l => "<p>" + WebUtility.HtmlEncode(l) + "</p>")) + "</body></html>";
            // Only the text of the markup is kept, through HtmlToText, so every tag's formatting
            // is lost. DevExpress imports the HTML formatting as well.
            set => Text = HtmlToText(value);
        }
        internal static string HtmlToText(string html)
        {
            if (string.IsNullOrEmpty(html)) return "";
            var body = Regex.Match(html, "<body[^>]*>(.*)</body>", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            var s = body.Success ? body.Groups[1].Value : html;
            s = Regex.Replace(s, @"\r?\n", " ");
            s = Regex.Replace(s, @"<br\s*/?>|</p>|</div>|</li>|</h\d>", "\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, "<[^>]+>", "");
            return WebUtility.HtmlDecode(s).TrimEnd('\n');
        }
        public event EventHandler ContentChanged;
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); if (reapplying) return; rtfBeforeHandle = null; ContentChanged?.Invoke(this, e); }
        public void CreateNewDocument() { Clear(); FileName = ""; Modified = false; }
        public bool LoadDocument(string fileName) => LoadDocument(fileName, FormatOf(fileName));
        public bool LoadDocument(string fileName, DocumentFormat format) { using (var s = File.OpenRead(fileName)) LoadDocument(s, format); FileName = fileName; return true; }
        public void LoadDocument(Stream stream, DocumentFormat format)
        {
            var text = new StreamReader(stream, Encoding.UTF8).ReadToEnd();
            if (format == DocumentFormat.Html) HtmlText = text; else if (format == DocumentFormat.Rtf) RtfText = text; else Text = text;
            Modified = false;
        }
        public void SaveDocument(string fileName, DocumentFormat format) { using (var s = File.Create(fileName)) SaveDocument(s, format); FileName = fileName; Modified = false; }
        public void SaveDocument(Stream stream, DocumentFormat format) { var b = Encoding.UTF8.GetBytes(format == DocumentFormat.Html ? HtmlText : format == DocumentFormat.Rtf ? RtfText : Text); stream.Write(b, 0, b.Length); }
        /// <summary>
        /// Only .rtf, .htm and .html are recognised here, and the check ignores case. Any other
        /// extension, .docx included, is loaded and saved as plain UTF-8 text, whereas DevExpress
        /// reads and writes Word and other document formats.
        /// </summary>
        static DocumentFormat FormatOf(string fileName) { var e = Path.GetExtension(fileName ?? "").ToLowerInvariant(); return e == ".rtf" ? DocumentFormat.Rtf : e == ".htm" || e == ".html" ? DocumentFormat.Html : DocumentFormat.PlainText; }

        void SetStyle(FontStyle style) { var f = SelectionFont ?? Font; SelectionFont = new Font(f, f.Style ^ style); }
        void SetSize(float delta) { var f = SelectionFont ?? Font; SelectionFont = new Font(f.FontFamily, Math.Max(1, f.Size + delta), f.Style); }
        /// <summary>Runs the command of a bar item (by the item's class name); false when the stand-in has none.</summary>
        internal bool ExecuteCommand(string name, object value, bool run)
        {
            Action a = null;
            switch (name)
            {
                case "UndoItem": a = Undo; break;
                case "RedoItem": a = Redo; break;
                case "CutItem": a = Cut; break;
                case "CopyItem": a = Copy; break;
                // The stub's PasteSpecialItem runs the same plain Paste as PasteItem and opens no
                // dialog, while DevExpress shows its Paste Special dialog.
                case "PasteItem": case "PasteSpecialItem": a = Paste; break;
                case "ToggleFontBoldItem": a = () => SetStyle(FontStyle.Bold); break;
                case "ToggleFontItalicItem": a = () => SetStyle(FontStyle.Italic); break;
                // The double underline and double strikeout items XOR in the single Underline or
                // Strikeout style, because System.Drawing fonts have no double lines. DevExpress
                // applies real double lines. IsChecked also returns false for these two items.
                case "ToggleFontUnderlineItem": case "ToggleFontDoubleUnderlineItem": a = () => SetStyle(FontStyle.Underline); break;
                case "ToggleFontStrikeoutItem": case "ToggleFontDoubleStrikeoutItem": a = () => SetStyle(FontStyle.Strikeout); break;
                // The size moves one point at a time: 11 goes to 12, and 1 stays at 1 because of
                // the Math.Max floor in SetSize. DevExpress's font-size increase and decrease
                // commands step to the next predefined size instead.
                case "FontSizeIncreaseItem": a = () => SetSize(1); break;
                case "FontSizeDecreaseItem": a = () => SetSize(-1); break;
                case "ToggleParagraphAlignmentLeftItem": a = () => SelectionAlignment = HorizontalAlignment.Left; break;
                case "ToggleParagraphAlignmentCenterItem": a = () => SelectionAlignment = HorizontalAlignment.Center; break;
                case "ToggleParagraphAlignmentRightItem": a = () => SelectionAlignment = HorizontalAlignment.Right; break;
                case "ToggleBulletedListItem": a = () => SelectionBullet = !SelectionBullet; break;
                case "IncreaseIndentItem": a = () => SelectionIndent += 20; break;
                case "DecreaseIndentItem": a = () => SelectionIndent = Math.Max(0, SelectionIndent - 20); break;
                case "ClearFormattingItem": a = () => { SelectionFont = Font; SelectionColor = ForeColor; SelectionBackColor = BackColor; }; break;
                case "MakeTextUpperCaseItem": a = () => SelectedText = SelectedText.ToUpper(); break;
                case "MakeTextLowerCaseItem": a = () => SelectedText = SelectedText.ToLower(); break;
                case "ChangeFontColorItem": a = () => { using (var d = new ColorDialog { Color = SelectionColor }) if (d.ShowDialog(this) == DialogResult.OK) SelectionColor = d.Color; }; break;
                case "ChangeFontHighlightColorItem": a = () => { using (var d = new ColorDialog { Color = SelectionBackColor }) if (d.ShowDialog(this) == DialogResult.OK) SelectionBackColor = d.Color; }; break;
                case "ChangeFontNameItem": a = () => { if (value is string fn && fn != "") { var f = SelectionFont ?? Font; SelectionFont = new Font(fn, f.Size, f.Style); } }; break;
                case "ChangeFontSizeItem": a = () => { if (float.TryParse(Convert.ToString(value), out var sz) && sz > 0) { var f = SelectionFont ?? Font; SelectionFont = new Font(f.FontFamily, sz, f.Style); } }; break;
                case "FileNewItem": a = CreateNewDocument; break;
                case "FileOpenItem": a = () => { using (var d = new OpenFileDialog { Filter = "Rich Text (*.rtf)|*.rtf|HTML (*.htm;*.html)|*.htm;*.html|Text (*.txt)|*.txt|*.*|*.*" }) if (d.ShowDialog(this) == DialogResult.OK) LoadDocument(d.FileName); }; break;
                case "FileSaveItem": case "FileSaveAsItem": a = () => { var fn = name == "FileSaveItem" ? FileName : ""; if (fn == "") using (var d = new SaveFileDialog { Filter = "Rich Text (*.rtf)|*.rtf|HTML (*.htm;*.html)|*.htm;*.html|Text (*.txt)|*.txt" }) { if (d.ShowDialog(this) != DialogResult.OK) return; fn = d.FileName; } SaveDocument(fn, FormatOf(fn)); }; break;
            }
            if (a != null && run) a();
            // A false return means the stub has no action for that item. Supports uses this to
            // leave the item disabled, whereas in DevExpress every one of these items runs a real
            // command.
            return a != null;
        }
        static RichEditControl probe;
        internal static bool Supports(string name) => (probe ?? (probe = new RichEditControl())).ExecuteCommand(name, null, false);
        internal bool IsChecked(string name)
        {
            var f = SelectionFont ?? Font;
            switch (name)
            {
                case "ToggleFontBoldItem": return f.Bold;
                case "ToggleFontItalicItem": return f.Italic;
                case "ToggleFontUnderlineItem": return f.Underline;
                case "ToggleFontStrikeoutItem": return f.Strikeout;
                case "ToggleParagraphAlignmentLeftItem": return SelectionAlignment == HorizontalAlignment.Left;
                case "ToggleParagraphAlignmentCenterItem": return SelectionAlignment == HorizontalAlignment.Center;
                case "ToggleParagraphAlignmentRightItem": return SelectionAlignment == HorizontalAlignment.Right;
                case "ToggleBulletedListItem": return SelectionBullet;
                default: return false;
            }
        }
        internal event EventHandler StateChanged;
        // Mono's RichTextBox moves the caret while it creates its handle, before its lines exist (SelectionAlignment
        // throws then): no state updates until the handle is made.
        bool creatingHandle;
        protected override void CreateHandle() { creatingHandle = true; try { base.CreateHandle(); } finally { creatingHandle = false; } }
        // Mono: a formatted RTF set before the handle exists breaks the first layout once another RichTextBox was shown
        // (Line.RecalculateLine: "Item has already been added"); the same RTF set again now lays out well. Not a change.
        bool reapplying; string rtfBeforeHandle;
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (rtfBeforeHandle == null) return;
            var modified = Modified; reapplying = true;
            try { Rtf = rtfBeforeHandle; } finally { reapplying = false; rtfBeforeHandle = null; }
            Modified = modified;
        }
        protected override void OnSelectionChanged(EventArgs e) { base.OnSelectionChanged(e); if (!creatingHandle) StateChanged?.Invoke(this, e); }
    }
}

namespace DevExpress.XtraRichEdit.Commands
{
    public struct RichEditCommandId { }
}

namespace DevExpress.XtraRichEdit.UI
{
    internal interface IRichEditItem { RichEditControl Control { get; set; } }
    internal static class RichEditItems
    {
        /// <summary>Caption from the item's class name ("ToggleFontBoldItem" → "Font Bold").</summary>
        internal static string CaptionOf(Type t)
        {
            // Captions come from the class name here, unlike DevExpress, where bar items take
            // their captions from its localizer. For example, ToggleFontBoldItem becomes "Font
            // Bold" and ShowFontFormItem becomes "Font".
            var n = Regex.Replace(t.Name, "(SubItem|BarItem|Items|Item|Form)$", "");
            n = Regex.Replace(n, "^(Toggle|Change|Show|Rtl)", "");
            return Regex.Replace(n, "(?<=[a-z])(?=[A-Z])", " ");
        }
        internal static RichEditControl Find(BarItem item, RichEditControl own)
        {
            if (own != null) return own;
            foreach (var l in item.Links) if (l.Collection?.Owner is RichEditBar b && b.Control != null) return b.Control;
            return null;
        }
    }
    public partial class RichEditBar : ControlCommandBasedBar<RichEditControl, Commands.RichEditCommandId>
    {
        public RichEditBar() { var n = RichEditItems.CaptionOf(GetType()); BarName = n; Text = n; }
    }
    public partial class RichEditButtonItem : ControlCommandBarButtonItem<RichEditControl, Commands.RichEditCommandId>, IRichEditItem
    {
        /// <summary>
        /// Enabled is set once, from the class name, when the item is built and is never updated
        /// afterwards. DevExpress instead updates each item's enabled state from its command's
        /// state as the document and selection change.
        /// </summary>
        public RichEditButtonItem() { Caption = RichEditItems.CaptionOf(GetType()); Enabled = RichEditControl.Supports(GetType().Name); }
        protected override void OnClick(BarItemLink link) { base.OnClick(link); RichEditItems.Find(this, Control)?.ExecuteCommand(GetType().Name, null, true); }
    }
    public partial class RichEditDropDownButtonItem : RichEditButtonItem { }
    public partial class RichEditCheckItem : ControlCommandBarCheckItem<RichEditControl, Commands.RichEditCommandId>, IRichEditItem
    {
        public RichEditCheckItem() { Caption = RichEditItems.CaptionOf(GetType()); Enabled = RichEditControl.Supports(GetType().Name); }
        protected override void OnClick(BarItemLink link) { base.OnClick(link); var c = RichEditItems.Find(this, Control); if (c == null) return; c.ExecuteCommand(GetType().Name, null, true); Checked = c.IsChecked(GetType().Name); }
        internal void UpdateState(RichEditControl c) => Checked = c.IsChecked(GetType().Name);
    }
    public partial class RichEditSubItem : ControlCommandBarSubItem<RichEditControl, Commands.RichEditCommandId>, IRichEditItem
    {
        public RichEditSubItem() { Caption = RichEditItems.CaptionOf(GetType()); }
    }
    public partial class RichEditEditItem : ControlCommandBarEditItem<RichEditControl, Commands.RichEditCommandId>, IRichEditItem
    {
        public RichEditEditItem() { Caption = RichEditItems.CaptionOf(GetType()); EditValueChanged += (s, e) => RichEditItems.Find(this, Control)?.ExecuteCommand(GetType().Name, EditValue, true); }
    }
    public partial class SetParagraphHeadingLevelItem : RichEditButtonItem { public int OutlineLevel { get; set; } }
    public partial class GalleryChangeTableStyleItem : XtraBars.Ribbon.RibbonGalleryBarItem, IRichEditItem
    {
        public GalleryChangeTableStyleItem() { Caption = "Table Styles"; }
        public RichEditControl Control { get; set; }
        public XtraBars.Ribbon.GalleryItem CurrentItem { get; set; }
        public BarItemLink DeleteItemLink { get; set; }
        public BarItemLink ModifyItemLink { get; set; }
        public BarItemLink NewItemLink { get; set; }
        public object PopupGallery { get; set; }
    }
    public partial class DisplayForReviewModeComboBox : XtraEditors.Repository.RepositoryItemComboBox { }

    public partial class RichEditBarItemCollection : List<BarItem> { }
    /// <summary>Joins the bar items to the RichEditControl (Control) and keeps check items in step with the selection.</summary>
    public partial class RichEditBarController : Component, ISupportInitialize
    {
        RichEditControl control;
        public RichEditBarController(IContainer container) { container?.Add(this); }
        public RichEditBarItemCollection BarItems { get; } = new RichEditBarItemCollection();
        public RichEditControl Control
        {
            get => control;
            set { if (control != null) control.StateChanged -= OnState; control = value; if (value != null) value.StateChanged += OnState; Assign(); }
        }
        void OnState(object s, EventArgs e) { foreach (var i in BarItems.OfType<RichEditCheckItem>()) i.UpdateState(control); }
        void Assign() { foreach (var i in BarItems.OfType<IRichEditItem>()) if (i.Control == null) i.Control = control; }
        public void BeginInit() { }
        public void EndInit() => Assign();
    }

    public partial class ClipboardBar : RichEditBar { }
    public partial class CommonBar : RichEditBar { }
    public partial class DocumentViewsBar : RichEditBar { }
    public partial class FloatingPictureShapeStylesBar : RichEditBar { }
    public partial class FontBar : RichEditBar { }
    public partial class HeaderFooterToolsDesignNavigationBar : RichEditBar { }
    public partial class PageSetupBar : RichEditBar { }
    public partial class ParagraphBar : RichEditBar { }
    public partial class TableCellSizeBar : RichEditBar { }
    public partial class TableDrawBordersBar : RichEditBar { }
    public partial class ZoomBar : RichEditBar { }
    public partial class AcceptAndMoveToNextSubItem : RichEditDropDownButtonItem { }
    public partial class AddParagraphsToTableOfContentItem : RichEditSubItem { }
    public partial class AddSpacingAfterParagraphItem : RichEditButtonItem { }
    public partial class AddSpacingBeforeParagraphItem : RichEditButtonItem { }
    public partial class CapitalizeEachWordCaseItem : RichEditButtonItem { }
    public partial class ChangeDisplayForReviewModeItem : RichEditEditItem { }
    public partial class ChangeFloatingObjectAlignmentItem : RichEditSubItem { }
    public partial class ChangeFloatingObjectFillColorItem : RichEditButtonItem { }
    public partial class ChangeFloatingObjectOutlineColorItem : RichEditButtonItem { }
    public partial class ChangeFloatingObjectOutlineWeightItem : RichEditEditItem { }
    public partial class ChangeFloatingObjectTextWrapTypeItem : RichEditSubItem { }
    public partial class ChangeFontColorItem : RichEditButtonItem { }
    public partial class ChangeFontHighlightColorItem : RichEditButtonItem { }
    public partial class ChangeFontNameItem : RichEditEditItem { }
    public partial class ChangeFontSizeItem : RichEditEditItem { }
    public partial class ChangeHyphenationOptionsItem : RichEditSubItem { }
    public partial class ChangeLanguageItem : RichEditButtonItem { }
    public partial class ChangePageColorItem : RichEditButtonItem { }
    public partial class ChangeParagraphBackColorItem : RichEditButtonItem { }
    public partial class ChangeParagraphLineSpacingItem : RichEditSubItem { }
    public partial class ChangeRangeEditingPermissionsItem : RichEditButtonItem { }
    public partial class ChangeSectionColumnsItem : RichEditSubItem { }
    public partial class ChangeSectionLineNumberingItem : RichEditSubItem { }
    public partial class ChangeSectionPageMarginsItem : RichEditSubItem { }
    public partial class ChangeSectionPageOrientationItem : RichEditSubItem { }
    public partial class ChangeSectionPaperKindItem : RichEditSubItem { }
    public partial class ChangeStyleItem : RichEditEditItem { }
    public partial class ChangeTableBorderColorItem : RichEditButtonItem { }
    public partial class ChangeTableBorderLineStyleItem : RichEditEditItem { }
    public partial class ChangeTableBorderLineWeightItem : RichEditEditItem { }
    public partial class ChangeTableBordersItem : RichEditSubItem { }
    public partial class ChangeTableCellsShadingItem : RichEditButtonItem { }
    public partial class ChangeTextCaseItem : RichEditSubItem { }
    public partial class CheckSpellingItem : RichEditButtonItem { }
    public partial class ClearFormattingItem : RichEditButtonItem { }
    public partial class ClosePageHeaderFooterItem : RichEditButtonItem { }
    public partial class CopyItem : RichEditButtonItem { }
    public partial class CutItem : RichEditButtonItem { }
    public partial class DecreaseIndentItem : RichEditButtonItem { }
    public partial class DeleteAllCommentsItem : RichEditButtonItem { }
    public partial class DeleteAllCommentsShownItem : RichEditButtonItem { }
    public partial class DeleteCommentsItem : RichEditSubItem { }
    public partial class DeleteOneCommentItem : RichEditButtonItem { }
    public partial class DeleteTableColumnsItem : RichEditButtonItem { }
    public partial class DeleteTableElementsItem : RichEditSubItem { }
    public partial class DeleteTableItem : RichEditButtonItem { }
    public partial class DeleteTableRowsItem : RichEditButtonItem { }
    public partial class DeleteWatermarkItem : RichEditButtonItem { }
    public partial class EditPageFooterItem : RichEditButtonItem { }
    public partial class EditPageHeaderItem : RichEditButtonItem { }
    public partial class EncryptDocumentItem : RichEditButtonItem { }
    public partial class FileNewItem : RichEditButtonItem { }
    public partial class FileOpenItem : RichEditButtonItem { }
    public partial class FileSaveAsItem : RichEditButtonItem { }
    public partial class FileSaveItem : RichEditButtonItem { }
    public partial class FindItem : RichEditButtonItem { }
    public partial class FloatingObjectBringForwardItem : RichEditButtonItem { }
    public partial class FloatingObjectBringForwardSubItem : RichEditSubItem { }
    public partial class FloatingObjectBringInFrontOfTextItem : RichEditButtonItem { }
    public partial class FloatingObjectBringToFrontItem : RichEditButtonItem { }
    public partial class FloatingObjectSendBackwardItem : RichEditButtonItem { }
    public partial class FloatingObjectSendBackwardSubItem : RichEditSubItem { }
    public partial class FloatingObjectSendBehindTextItem : RichEditButtonItem { }
    public partial class FloatingObjectSendToBackItem : RichEditButtonItem { }
    public partial class FontSizeDecreaseItem : RichEditButtonItem { }
    public partial class FontSizeIncreaseItem : RichEditButtonItem { }
    public partial class GoToNextHeaderFooterItem : RichEditButtonItem { }
    public partial class GoToPageFooterItem : RichEditButtonItem { }
    public partial class GoToPageHeaderItem : RichEditButtonItem { }
    public partial class GoToPreviousHeaderFooterItem : RichEditButtonItem { }
    public partial class IncreaseIndentItem : RichEditButtonItem { }
    public partial class InsertBookmarkItem : RichEditButtonItem { }
    public partial class InsertBreakItem : RichEditSubItem { }
    public partial class InsertCaptionPlaceholderItem : RichEditSubItem { }
    public partial class InsertColumnBreakItem : RichEditButtonItem { }
    public partial class InsertEndnoteItem : RichEditButtonItem { }
    public partial class InsertEquationsCaptionItems : RichEditButtonItem { }
    public partial class InsertFiguresCaptionItems : RichEditButtonItem { }
    public partial class InsertFloatingPictureItem : RichEditButtonItem { }
    public partial class InsertFootnoteItem : RichEditButtonItem { }
    public partial class InsertHyperlinkItem : RichEditButtonItem { }
    public partial class InsertMergeFieldItem : RichEditButtonItem { }
    public partial class InsertObjectItem : RichEditButtonItem { }
    public partial class InsertPageBreakItem : RichEditButtonItem { }
    public partial class InsertPageBreakItem2 : RichEditButtonItem { }
    public partial class InsertPageCountItem : RichEditButtonItem { }
    public partial class InsertPageNumberItem : RichEditButtonItem { }
    public partial class InsertSectionBreakContinuousItem : RichEditButtonItem { }
    public partial class InsertSectionBreakEvenPageItem : RichEditButtonItem { }
    public partial class InsertSectionBreakNextPageItem : RichEditButtonItem { }
    public partial class InsertSectionBreakOddPageItem : RichEditButtonItem { }
    public partial class InsertSymbolItem : RichEditButtonItem { }
    public partial class InsertTableColumnToLeftItem : RichEditButtonItem { }
    public partial class InsertTableColumnToRightItem : RichEditButtonItem { }
    public partial class InsertTableItem : RichEditButtonItem { }
    public partial class InsertTableOfContentsItem : RichEditButtonItem { }
    public partial class InsertTableOfEquationsItems : RichEditButtonItem { }
    public partial class InsertTableOfFiguresItems : RichEditButtonItem { }
    public partial class InsertTableOfFiguresPlaceholderItem : RichEditSubItem { }
    public partial class InsertTableOfTablesItems : RichEditButtonItem { }
    public partial class InsertTableRowAboveItem : RichEditButtonItem { }
    public partial class InsertTableRowBelowItem : RichEditButtonItem { }
    public partial class InsertTablesCaptionItems : RichEditButtonItem { }
    public partial class InsertTextBoxItem : RichEditButtonItem { }
    public partial class MakeTextLowerCaseItem : RichEditButtonItem { }
    public partial class MakeTextUpperCaseItem : RichEditButtonItem { }
    public partial class MergeTableCellsItem : RichEditButtonItem { }
    public partial class NavigationNotesItem : RichEditDropDownButtonItem { }
    public partial class NewCommentItem : RichEditButtonItem { }
    public partial class NextChangeItem : RichEditButtonItem { }
    public partial class NextCommentItem : RichEditButtonItem { }
    public partial class PasteItem : RichEditButtonItem { }
    public partial class PasteSpecialItem : RichEditButtonItem { }
    public partial class PreviousChangeItem : RichEditButtonItem { }
    public partial class PreviousCommentItem : RichEditButtonItem { }
    public partial class PrintItem : RichEditButtonItem { }
    public partial class PrintPreviewItem : RichEditButtonItem { }
    public partial class ProtectDocumentItem : RichEditButtonItem { }
    public partial class QuickPrintItem : RichEditButtonItem { }
    public partial class RedoItem : RichEditButtonItem { }
    public partial class RejectAndMoveToNextSubItem : RichEditDropDownButtonItem { }
    public partial class RemoveSpacingAfterParagraphItem : RichEditButtonItem { }
    public partial class RemoveSpacingBeforeParagraphItem : RichEditButtonItem { }
    public partial class ReplaceItem : RichEditButtonItem { }
    public partial class ResetTableCellsAllBordersItem : RichEditButtonItem { }
    public partial class ReviewingPaneItem : RichEditButtonItem { }
    public partial class RtlDecreaseIndentItem : RichEditButtonItem { }
    public partial class RtlIncreaseIndentItem : RichEditButtonItem { }
    public partial class RtlToggleBulletedListItem : RichEditCheckItem { }
    public partial class RtlToggleMultiLevelListItem : RichEditCheckItem { }
    public partial class RtlToggleNumberingListItem : RichEditCheckItem { }
    public partial class SelectTableCellItem : RichEditButtonItem { }
    public partial class SelectTableColumnItem : RichEditButtonItem { }
    public partial class SelectTableElementsItem : RichEditSubItem { }
    public partial class SelectTableItem : RichEditButtonItem { }
    public partial class SelectTableRowItem : RichEditButtonItem { }
    public partial class SetDoubleParagraphSpacingItem : RichEditButtonItem { }
    public partial class SetFloatingObjectBehindTextWrapTypeItem : RichEditButtonItem { }
    public partial class SetFloatingObjectBottomCenterAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectBottomLeftAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectBottomRightAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectInFrontOfTextWrapTypeItem : RichEditButtonItem { }
    public partial class SetFloatingObjectInlineTextWrapTypeItem : RichEditButtonItem { }
    public partial class SetFloatingObjectMiddleCenterAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectMiddleLeftAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectMiddleRightAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectSquareTextWrapTypeItem : RichEditButtonItem { }
    public partial class SetFloatingObjectThroughTextWrapTypeItem : RichEditButtonItem { }
    public partial class SetFloatingObjectTightTextWrapTypeItem : RichEditButtonItem { }
    public partial class SetFloatingObjectTopAndBottomTextWrapTypeItem : RichEditButtonItem { }
    public partial class SetFloatingObjectTopCenterAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectTopLeftAlignmentItem : RichEditButtonItem { }
    public partial class SetFloatingObjectTopRightAlignmentItem : RichEditButtonItem { }
    public partial class SetHyphenateDocumentAutomaticItem : RichEditButtonItem { }
    public partial class SetHyphenateDocumentNoneItem : RichEditButtonItem { }
    public partial class SetLandscapePageOrientationItem : RichEditButtonItem { }
    public partial class SetModerateSectionPageMarginsItem : RichEditButtonItem { }
    public partial class SetNarrowSectionPageMarginsItem : RichEditButtonItem { }
    public partial class SetNormalSectionPageMarginsItem : RichEditButtonItem { }
    public partial class SetPortraitPageOrientationItem : RichEditButtonItem { }
    public partial class SetSectionLineNumberingContinuousItem : RichEditButtonItem { }
    public partial class SetSectionLineNumberingNoneItem : RichEditButtonItem { }
    public partial class SetSectionLineNumberingRestartNewPageItem : RichEditButtonItem { }
    public partial class SetSectionLineNumberingRestartNewSectionItem : RichEditButtonItem { }
    public partial class SetSectionOneColumnItem : RichEditButtonItem { }
    public partial class SetSectionThreeColumnsItem : RichEditButtonItem { }
    public partial class SetSectionTwoColumnsItem : RichEditButtonItem { }
    public partial class SetSesquialteralParagraphSpacingItem : RichEditButtonItem { }
    public partial class SetSingleParagraphSpacingItem : RichEditButtonItem { }
    public partial class SetWideSectionPageMarginsItem : RichEditButtonItem { }
    public partial class ShowAllFieldCodesItem : RichEditCheckItem { }
    public partial class ShowAllFieldResultsItem : RichEditCheckItem { }
    public partial class ShowBorderShadingFormItem : RichEditButtonItem { }
    public partial class ShowColumnsSetupFormItem : RichEditButtonItem { }
    public partial class ShowDeleteTableCellsFormItem : RichEditButtonItem { }
    public partial class ShowDocumentPropertiesFormItem : RichEditButtonItem { }
    public partial class ShowEditStyleFormItem : RichEditButtonItem { }
    public partial class ShowFontFormItem : RichEditButtonItem { }
    public partial class ShowHyphenationOptionsFormItem : RichEditButtonItem { }
    public partial class ShowInsertTableCellsFormItem : RichEditButtonItem { }
    public partial class ShowLineNumberingFormItem : RichEditButtonItem { }
    public partial class ShowLineSpacingFormItem : RichEditButtonItem { }
    public partial class ShowMarkupSubItem : RichEditDropDownButtonItem { }
    public partial class ShowNotesItem : RichEditButtonItem { }
    public partial class ShowPageMarginsSetupFormItem : RichEditButtonItem { }
    public partial class ShowParagraphFormItem : RichEditButtonItem { }
    public partial class ShowSplitTableCellsForm : RichEditButtonItem { }
    public partial class ShowTableOptionsFormItem : RichEditButtonItem { }
    public partial class ShowTablePropertiesFormItem : RichEditButtonItem { }
    public partial class SplitTableItem : RichEditButtonItem { }
    public partial class SwitchToDraftViewItem : RichEditCheckItem { }
    public partial class SwitchToPrintLayoutViewItem : RichEditCheckItem { }
    public partial class SwitchToSimpleViewItem : RichEditCheckItem { }
    public partial class ToggleBandedColumnsItem : RichEditCheckItem { }
    public partial class ToggleBandedRowsItem : RichEditCheckItem { }
    public partial class ToggleBulletedListItem : RichEditCheckItem { }
    public partial class ToggleDifferentFirstPageItem : RichEditCheckItem { }
    public partial class ToggleDifferentOddAndEvenPagesItem : RichEditCheckItem { }
    public partial class ToggleFirstColumnItem : RichEditCheckItem { }
    public partial class ToggleFirstRowItem : RichEditCheckItem { }
    public partial class ToggleFontBoldItem : RichEditCheckItem { }
    public partial class ToggleFontDoubleStrikeoutItem : RichEditCheckItem { }
    public partial class ToggleFontDoubleUnderlineItem : RichEditCheckItem { }
    public partial class ToggleFontItalicItem : RichEditCheckItem { }
    public partial class ToggleFontStrikeoutItem : RichEditCheckItem { }
    public partial class ToggleFontSubscriptItem : RichEditCheckItem { }
    public partial class ToggleFontSuperscriptItem : RichEditCheckItem { }
    public partial class ToggleFontUnderlineItem : RichEditCheckItem { }
    public partial class ToggleLastColumnItem : RichEditCheckItem { }
    public partial class ToggleLastRowItem : RichEditCheckItem { }
    public partial class ToggleLinkToPreviousItem : RichEditCheckItem { }
    public partial class ToggleMultiLevelListItem : RichEditCheckItem { }
    public partial class ToggleNumberingListItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentArabicJustifyGroupItem : RichEditSubItem { }
    public partial class ToggleParagraphAlignmentArabicJustifyItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentCenterItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentDistributeItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentJustifyHighItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentJustifyItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentJustifyLowItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentJustifyMediumItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentLeftItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentRightItem : RichEditCheckItem { }
    public partial class ToggleParagraphAlignmentThaiDistributeItem : RichEditCheckItem { }
    public partial class ToggleParagraphLeftToRightItem : RichEditCheckItem { }
    public partial class ToggleParagraphRightToLeftItem : RichEditCheckItem { }
    public partial class ToggleParagraphSuppressLineNumbersItem : RichEditCheckItem { }
    public partial class ToggleShowHorizontalRulerItem : RichEditCheckItem { }
    public partial class ToggleShowTableGridLinesItem : RichEditCheckItem { }
    public partial class ToggleShowVerticalRulerItem : RichEditCheckItem { }
    public partial class ToggleShowWhitespaceItem : RichEditCheckItem { }
    public partial class ToggleTableAutoFitContentsItem : RichEditCheckItem { }
    public partial class ToggleTableAutoFitItem : RichEditSubItem { }
    public partial class ToggleTableAutoFitWindowItem : RichEditCheckItem { }
    public partial class ToggleTableCellsAllBordersItem : RichEditCheckItem { }
    public partial class ToggleTableCellsBottomBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsBottomCenterAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsBottomLeftAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsBottomRightAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsInsideBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsInsideHorizontalBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsInsideVerticalBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsLeftBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsMiddleCenterAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsMiddleLeftAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsMiddleRightAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsOutsideBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsRightBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsTopBorderItem : RichEditCheckItem { }
    public partial class ToggleTableCellsTopCenterAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsTopLeftAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableCellsTopRightAlignmentItem : RichEditCheckItem { }
    public partial class ToggleTableFixedColumnWidthItem : RichEditCheckItem { }
    public partial class ToggleTextCaseItem : RichEditCheckItem { }
    public partial class ToggleTrackChangesBarItem : RichEditDropDownButtonItem { }
    public partial class ToggleViewMergedDataItem : RichEditCheckItem { }
    public partial class UndoItem : RichEditButtonItem { }
    public partial class UnprotectDocumentItem : RichEditButtonItem { }
    public partial class UpdateTableOfContentsItem : RichEditButtonItem { }
    public partial class UpdateTableOfFiguresItem : RichEditButtonItem { }
    public partial class WatermarkItem : RichEditButtonItem { }
    public partial class ZoomInItem : RichEditButtonItem { }
    public partial class ZoomOutItem : RichEditButtonItem { }
}

namespace DevExpress.XtraRichEdit.Design
{
    public partial class RepositoryItemRichEditFontSizeEdit : XtraEditors.Repository.RepositoryItemComboBox
    {
        public RepositoryItemRichEditFontSizeEdit() { foreach (var s in new[] { 8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72 }) Items.Add(s); }
        public RichEditControl Control { get; set; }
    }
    public partial class RepositoryItemRichEditStyleEdit : XtraEditors.Repository.RepositoryItemComboBox { public RichEditControl Control { get; set; } }
}

namespace DevExpress.XtraRichEdit.Forms.Design
{
    public partial class RepositoryItemBorderLineStyle : XtraEditors.Repository.RepositoryItemComboBox { public RichEditControl Control { get; set; } }
    public partial class RepositoryItemBorderLineWeight : XtraEditors.Repository.RepositoryItemComboBox { public RichEditControl Control { get; set; } }
    public partial class RepositoryItemFloatingObjectOutlineWeight : XtraEditors.Repository.RepositoryItemComboBox { public RichEditControl Control { get; set; } }
}
