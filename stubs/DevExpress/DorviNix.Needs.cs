// Stand-in for DevExpress: members that DorviNix's designers and code call beyond the other
// stand-in files, written from those callers (designer settings only store their value; layout
// group header buttons are clickable and raise CustomButtonClick; the zoom track bar is a spin edit;
// the scrollable control is an auto-scrolling user control).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum GroupElementLocation { Default, BeforeText }
}

namespace DevExpress.XtraLayout
{
    /// <summary>Text alignment of a layout control (the groups have TextAlignModeGroup).</summary>
    public enum TextAlignMode { AlignInLayoutControl, AlignInGroups, AutoSize }

    public partial class OptionsFocus { public bool AllowFocusControlOnActivatedTabPage { get; set; } }

    public partial class LayoutGroup
    {
        /// <summary>
        /// Only stored here: the stub always draws the header buttons right-aligned in the caption,
        /// whereas DevExpress places them by this setting.
        /// </summary>
        public global::DevExpress.Utils.GroupElementLocation HeaderButtonsLocation { get; set; }
        public bool ShowTabPageCloseButton { get; set; }
        /// <summary>Raised when one of CustomHeaderButtons is clicked in the group caption.</summary>
        public event XtraBars.Docking2010.BaseButtonEventHandler CustomButtonClick;
        internal void RaiseCustomButtonClick(XtraEditors.ButtonPanel.BaseButton button)
            => CustomButtonClick?.Invoke(this, new XtraBars.Docking2010.BaseButtonEventArgs(button));

        readonly System.Collections.Generic.List<Tuple<Rectangle, XtraEditors.ButtonPanel.BaseButton>> headerButtons = new System.Collections.Generic.List<Tuple<Rectangle, XtraEditors.ButtonPanel.BaseButton>>();
        /// <summary>Draws the visible header buttons right-aligned in the caption and keeps their places for clicks.</summary>
        internal void PaintHeaderButtons(Graphics g, Rectangle cap)
        {
            headerButtons.Clear();
            int x = cap.Right - 2;
            for (int k = CustomHeaderButtons.Count - 1; k >= 0; k--)
            {
                var b = CustomHeaderButtons[k];
                if (!b.Visible) continue;
                // The stub draws each header button as text only (the caption, else the tool tip)
                // and ignores its image, unlike DevExpress, which can show the button's image.
                var text = string.IsNullOrEmpty(b.Caption) ? (b.ToolTip ?? "") : b.Caption;
                int w = TextRenderer.MeasureText(text, Control.DefaultFont).Width + 10;
                var r = new Rectangle(x - w, cap.Y + 1, w, Math.Max(cap.Height - 2, 1));
                ControlPaint.DrawButton(g, r, b.Enabled ? ButtonState.Normal : ButtonState.Inactive);
                TextRenderer.DrawText(g, text, Control.DefaultFont, r, b.Enabled ? SystemColors.ControlText : SystemColors.GrayText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                headerButtons.Add(Tuple.Create(r, b));
                x -= w + 2;
            }
        }
        internal XtraEditors.ButtonPanel.BaseButton HeaderButtonAt(Point p)
        {
            foreach (var h in headerButtons) if (h.Item1.Contains(p) && h.Item2.Enabled) return h.Item2;
            return null;
        }
    }
}

namespace DevExpress.XtraEditors.ButtonPanel
{
    public interface IButtonProperties { object Tag { get; } }
    public interface IBaseButton { IButtonProperties Properties { get; } }

    public partial class BaseButton : IBaseButton, IButtonProperties
    {
        public IButtonProperties Properties => this;
        object IButtonProperties.Tag => Tag;
    }

    public partial class BaseButtonCollection
    {
        public void AddRange(IBaseButton[] buttons) { foreach (var b in buttons) if (b is BaseButton bb) Add(bb); }
    }
}

namespace DevExpress.XtraEditors.ButtonsPanelControl
{
    public partial class ButtonImageOptions
    {
        public Image Image { get; set; }
        public Utils.Svg.SvgImage SvgImage { get; set; }
        public Size SvgImageSize { get; set; }
    }

    /// <summary>A header button of a group (caption, image, tool tip, tag).</summary>
    public partial class GroupBoxButton : ButtonPanel.BaseButton
    {
        /// <summary>
        /// The stub ignores useCaption, width, superTip and useImage, and the longer overload also
        /// drops groupIndex, while DevExpress applies them to the button.
        /// </summary>
        public GroupBoxButton(string caption, bool useCaption, ButtonImageOptions imageOptions, XtraBars.Docking2010.ButtonStyle style, string toolTip,
                              int width, bool enabled, Utils.SuperToolTip superTip, bool visible, bool isChecked, bool useImage, object tag)
        {
            Caption = caption; ImageOptions = imageOptions ?? new ButtonImageOptions(); Image = ImageOptions.Image; Style = style;
            ToolTip = toolTip ?? ""; Enabled = enabled; Visible = visible; Checked = isChecked; Tag = tag;
        }
        public GroupBoxButton(string caption, bool useCaption, ButtonImageOptions imageOptions, XtraBars.Docking2010.ButtonStyle style, string toolTip,
                              int width, bool enabled, Utils.SuperToolTip superTip, bool visible, bool isChecked, bool useImage, object tag, int groupIndex)
            : this(caption, useCaption, imageOptions, style, toolTip, width, enabled, superTip, visible, isChecked, useImage, tag) { }
        public ButtonImageOptions ImageOptions { get; set; } = new ButtonImageOptions();
        public XtraBars.Docking2010.ButtonStyle Style { get; set; }
        public bool Checked { get; set; }
    }
}

namespace DevExpress.XtraBars.Docking2010
{
    public enum ButtonStyle { PushButton, CheckButton }
    public delegate void BaseButtonEventHandler(object sender, BaseButtonEventArgs e);
    public partial class BaseButtonEventArgs : EventArgs
    {
        public BaseButtonEventArgs(XtraEditors.ButtonPanel.IBaseButton button) { Button = button; }
        public XtraEditors.ButtonPanel.IBaseButton Button { get; }
    }
}

namespace DevExpress.XtraBars
{
    public partial class BarManagerOptionsLayout { public bool ResetRecentItems { get; set; } }

    /// <summary>Bar items take data bindings (EditValue, BindableChecked …) like controls.</summary>
    public partial class BarItem : IBindableComponent
    {
        ControlBindingsCollection dataBindings;
        BindingContext bindingContext;
        public ControlBindingsCollection DataBindings => dataBindings ?? (dataBindings = new ControlBindingsCollection(this));
        public BindingContext BindingContext { get => bindingContext ?? (bindingContext = new BindingContext()); set => bindingContext = value; }
    }
    public partial class BarCheckItem { public event EventHandler BindableCheckedChanged; }
    public partial class BarManager { public bool ShowFullMenusAfterDelay { get; set; } }

    public partial class LinkPersistInfo
    {
        /// <summary>
        /// The stub ignores mostRecentlyUsed and userWidth, which DevExpress keeps on the link.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefines, BarItem item, string userCaption, bool beginGroup, bool visible, bool mostRecentlyUsed, int userWidth)
            : this(item, beginGroup) { UserDefine = userDefines; UserCaption = userCaption ?? ""; Visible = visible; }
    }
}

namespace DevExpress.XtraEditors
{
    /// <summary>A user control that scrolls its content.</summary>
    public partial class XtraScrollableControl : XtraUserControl
    {
        public XtraScrollableControl() { AutoScroll = true; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public partial class EditorButtonCollection
    {
        /// <summary>The first button whose Tag, as text, equals tag (Nothing if none).</summary>
        public EditorButton FindByTag(object tag, StringComparison comparison)
        {
            foreach (EditorButton b in List) if (b.Tag != null && tag != null && string.Equals(b.Tag.ToString(), tag.ToString(), comparison)) return b;
            return null;
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>The zoom slider: a spin edit between Minimum and Maximum.</summary>
    public partial class RepositoryItemZoomTrackBar : RepositoryItemSpinEdit
    {
        /// <summary>
        /// The stub derives this from the spin edit, so the zoom shows as a spin box rather than
        /// DevExpress's track-bar slider, and Middle and LargeChange only store their values.
        /// </summary>
        public RepositoryItemZoomTrackBar() { IsFloatValue = false; }
        public int Minimum { get => (int)MinValue; set => MinValue = value; }
        public int Maximum { get => (int)MaxValue; set => MaxValue = value; }
        public int Middle { get; set; }
        public int SmallChange { get => (int)Increment; set => Increment = value; }
        public int LargeChange { get; set; }
    }

    public partial class RepositoryItemGridLookUpEditBase
    {
        /// <summary>Sets the drop-down view (designer: PopupView).</summary>
        internal void SetPopupView(XtraGrid.Views.Base.ColumnView value) { view = value; if (grid != null) grid.MainView = value; }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public partial class GridView { public DrawFocusRectStyle FocusRectStyle { get; set; } }
}

namespace DevExpress.XtraTab
{
    public partial class XtraTabControl
    {
        bool showTabHeader = true;
        /// <summary>False hides the tab headers (only the selected page shows).</summary>
        public Utils.DefaultBoolean ShowTabHeader
        {
            // Setting True reads back as Default in this stub, while DevExpress returns the value
            // that was set.
            get => showTabHeader ? Utils.DefaultBoolean.Default : Utils.DefaultBoolean.False;
            set
            {
                showTabHeader = value != Utils.DefaultBoolean.False;
                // With headers off, the stub turns the tabs into flat buttons one pixel high
                // instead of removing the header area as DevExpress does.
                if (showTabHeader) { Appearance = TabAppearance.Normal; SizeMode = TabSizeMode.Normal; }
                else { Appearance = TabAppearance.FlatButtons; ItemSize = new Size(0, 1); SizeMode = TabSizeMode.Fixed; }
            }
        }
        public void BeginUpdate() => SuspendLayout();
        public void EndUpdate() => ResumeLayout(true);
    }
}
