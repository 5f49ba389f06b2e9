// Stand-in for DevExpress DevExpress.XtraLayout (and .Utils, .HitInfo, .Customization, .Customization.Controls) and DevExpress.XtraDataLayout, written from the callers.
// A LayoutControl places its items' controls: the designer's item positions fitted into the control's size (each item keeps room
// to be seen; what stretches takes the rest), items without a position stacked below as label + control rows; item captions and
// group frames are painted.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.XtraLayout.HitInfo;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInRuntime }
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public struct Padding
    {
        public Padding(int all) { Left = Right = Top = Bottom = all; }
        public Padding(int left, int right, int top, int bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
        public int All { get => Left; set { Left = Right = Top = Bottom = value; } }
        public int Width => Left + Right;
        public int Height => Top + Bottom;
        public static readonly Padding Empty = new Padding(0);
        public static Padding Invalid => new Padding(-1);
        public override string ToString() => $"{Left}, {Right}, {Top}, {Bottom}";
    }
}

namespace DevExpress.XtraLayout.HitInfo
{
    public enum LayoutItemHitTest { None, Item, TextArea, ControlsArea, Text, CustomizationHandle, GroupCaption, TabHeader, Expand }
    public partial class BaseLayoutItemHitInfo
    {
        public BaseLayoutItem Item { get; internal set; }
        public LayoutItemHitTest HitType { get; internal set; }
        public Point HitPoint { get; internal set; }
    }
}

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, Custom }
    public enum TextAlignModeItem { UseParentOptions, AutoSize }
    public enum TextAlignModeGroup { UseParentOptions, AlignLocal, AutoSize }
    public enum SplitterItemFixedStyles { None, LeftTop, RightBottom }

    public interface ILayoutControl
    {
        LayoutControlGroup RootGroup { get; }
        ReadOnlyItemCollection Items { get; }
        HiddenItemsCollection HiddenItems { get; }
        Customization.UndoManager UndoManager { get; }
        void BeginUpdate();
        void EndUpdate();
        LayoutControlItem GetItemByControl(Control control);
        void RestoreDefaultLayout();
        Control Control { get; }
    }

    public partial class OptionsToolTip { public string ToolTip { get; set; } = ""; public SuperToolTip SuperTip { get; set; } }
    public partial class LayoutItemImageOptions : ImageOptionsBase { public ImageAlignToText Alignment { get; set; } }

    /// <summary>An item of a layout: its place (Location/Size in the parent group), caption and visibility.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class BaseLayoutItem : Component, ISupportInitialize
    {
        string text = "";
        LayoutVisibility visibility;
        Point location;
        Size size;
        internal Rectangle bounds, textBounds;
        internal bool hasDesignPosition;
        public BaseLayoutItem() { }
        public string Name { get; set; } = "";
        public virtual string Text { get => text; set { text = value ?? ""; Owner?.Invalidate(); } }
        public string CustomizationFormText { get; set; } = "";
        public object Tag { get; set; }
        public LayoutControlGroup Parent
        {
            get => parent;
            set
            {
                if (ReferenceEquals(parent, value)) return;
                parent?.Items.Remove(this);
                if (value != null && !value.Items.Contains(this)) value.Items.Add(this); else parent = value;
            }
        }
        internal LayoutControlGroup parent;
        public virtual LayoutControl Owner => parent?.Owner ?? owner;
        internal LayoutControl owner;
        public Point Location { get => location; set { location = value; hasDesignPosition = true; Changed(); } }
        public Size Size { get => size; set { size = value; hasDesignPosition = hasDesignPosition || !value.IsEmpty; Changed(); } }
        public int X { get => location.X; set => Location = new Point(value, location.Y); }
        public int Y { get => location.Y; set => Location = new Point(location.X, value); }
        public int Width { get => size.Width; set => Size = new Size(value, size.Height); }
        public int Height { get => size.Height; set => Size = new Size(size.Width, value); }
        public Rectangle Bounds => bounds;
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public Size TextSize { get; set; }
        public bool TextVisible { get => textVisible; set { textVisible = value; Changed(); } }
        bool textVisible = true;
        public Locations TextLocation { get; set; }
        public TextAlignModeItem TextAlignMode { get; set; }
        public int TextToControlDistance { get; set; } = 5;
        public Utils.Padding Padding { get; set; } = new Utils.Padding(2);
        public Utils.Padding Spacing { get; set; } = new Utils.Padding(0);
        public LayoutVisibility Visibility { get => visibility; set { visibility = value; Changed(); } }
        public bool Visible => visibility == LayoutVisibility.Always || visibility == LayoutVisibility.OnlyInRuntime;
        public bool IsHidden => Owner?.HiddenItems.Contains(this) ?? false;
        public bool AllowHotTrack { get; set; } = true;
        /// <summary>
        /// Tooltips set here are never shown by this stub. DevExpress shows them when the pointer
        /// rests over the item.
        /// </summary>
        public OptionsToolTip OptionsToolTip { get; } = new OptionsToolTip();
        public LayoutItemImageOptions ImageOptions { get; } = new LayoutItemImageOptions();
        /// <summary>
        /// The image is stored but never painted, since captions in this stub draw text only.
        /// DevExpress draws the image beside the item's caption.
        /// </summary>
        public Image Image { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public AppearanceObject AppearanceItemCaption { get; } = new AppearanceObject();
        public string TypeName => GetType().Name;
        /// <summary>Enables/disables the item's control(s).</summary>
        public bool Enabled { get => enabled; set { enabled = value; ApplyEnabled(value); Owner?.Invalidate(); } }
        bool enabled = true;
        internal virtual void ApplyEnabled(bool value) { }
        public bool Selected { get; set; }
        protected void Changed() { var o = Owner; if (o != null && !o.IsUpdateLocked) o.PerformLayout(); }
        public void BeginInit() { }
        public void EndInit() { }
        public virtual void BeginUpdate() => Owner?.BeginUpdate();
        public virtual void EndUpdate() => Owner?.EndUpdate();
        public void Invalidate() => Owner?.Invalidate();
        public virtual string GetDisplayText() => text;
        public override string ToString() => Name;
        internal virtual void Arrange(Rectangle r, bool show) { bounds = r; }
        internal virtual void Paint(Graphics g) { }
        internal virtual void SetShown(bool show) { }
        internal virtual int PreferredHeight => size.Height > 0 ? size.Height : 24;
        /// <summary>The least height that shows the item; items that stretch share the height beyond their minimum.</summary>
        internal virtual int MinHeight => PreferredHeight;
        internal virtual bool Stretches => false;
        /// <summary>The least width that shows the item (every item shares the width beyond its minimum).</summary>
        internal virtual int MinWidth => 0;
    }

    /// <summary>An item with a control: caption at the left (or top) and the control in the rest.</summary>
    public partial class LayoutControlItem : BaseLayoutItem
    {
        Control control;
        bool hiddenByLayout;
        public LayoutControlItem() { }
        public LayoutControlItem(LayoutControl layoutControl, Control control) { owner = layoutControl; Control = control; layoutControl?.Root.Items.Add(this); }
        public Control Control
        {
            get => control;
            set
            {
                control = value;
                var o = Owner;
                if (value != null && o != null && value.Parent != o) o.Controls.Add(value);
                Changed();
            }
        }
        internal override void SetShown(bool show)
        {
            if (control == null) return;
            if (!show) { if (control.Visible) { control.Visible = false; hiddenByLayout = true; } }
            else if (hiddenByLayout) { hiddenByLayout = false; control.Visible = true; }
        }
        internal bool ControlHiddenByApp => control != null && !control.Visible && !hiddenByLayout;
        internal override void ApplyEnabled(bool value) { if (control != null) control.Enabled = value; }
        internal int LabelWidth(Graphics g, bool measured = false) => !TextVisible || Text == "" ? 0 : (TextSize.Width > 0 && !measured ? TextSize.Width : (int)Math.Ceiling(g.MeasureString(Text, CaptionFont).Width)) + TextToControlDistance;
        /// <summary>Its caption's text and the control's least width: a button's caption, else the control's minimum size or its buttons
        /// (parts docked at its right) and a little text.</summary>
        internal override int MinWidth => Math.Max(SizeConstraintsType == SizeConstraintsType.Custom ? MinSize.Width : 0, control == null || this is EmptySpaceItem ? 0
            : Padding.Width + (TextLocation == Locations.Default || TextLocation == Locations.Left ? MeasuredLabel : 0)
              + (control is ButtonBase ? control.GetPreferredSize(Size.Empty).Width : Math.Max(control.MinimumSize.Width, 20 + control.Controls.Cast<Control>().Where(c => c.Dock == DockStyle.Right).Sum(c => c.Width))));
        // measured off screen: asking a control for its graphics would create its window in the middle of a layout
        int MeasuredLabel { get { using (var b = new Bitmap(1, 1)) using (var g = Graphics.FromImage(b)) return LabelWidth(g, true); } }
        internal Font CaptionFont => AppearanceItemCaption.Options.UseFont ? AppearanceItemCaption.Font : (Owner?.Font ?? Control.DefaultFont);
        internal int labelWidthOverride = -1;
        internal override int PreferredHeight
        {
            get
            {
                var h = control == null ? 20 : control.Height;
                if (TextVisible && Text != "" && (TextLocation == Locations.Top || TextLocation == Locations.Bottom)) h += 16;
                return Math.Max(h + Padding.Height, MinSize.Height);
            }
        }
        /// <summary>A control that sets its own height range (a nav bar) or an item with a custom maximum height keeps its height.</summary>
        internal override bool Stretches => this is EmptySpaceItem || LayoutGroup.IsStretchable(this) && !(SizeConstraintsType == SizeConstraintsType.Custom && MaxSize.Height > 0)
            && !(control is global::DevExpress.Utils.Controls.IXtraResizableControl rc && rc.MinSize.Height == rc.MaxSize.Height);
        internal override int MinHeight
        {
            get
            {
                int own = hasDesignPosition ? Size.Height : PreferredHeight, custom = SizeConstraintsType == SizeConstraintsType.Custom ? MinSize.Height : 0;
                var rcMin = control is global::DevExpress.Utils.Controls.IXtraResizableControl rc ? rc.MinSize.Height + Padding.Height : -1;
                // a control whose content is a layout control of its own (a user control of items) needs that layout's minimum
                var nested = control as LayoutControl ?? control?.Controls.OfType<LayoutControl>().FirstOrDefault(l => l.Dock == DockStyle.Fill);
                if (nested?.Root != null) rcMin = Math.Max(rcMin, nested.Root.MinHeight + control.Height - nested.Height + Padding.Height);
                // stretching: down to that minimum, else to a few rows (a grid's header, first rows and navigator)
                if (Stretches) return Math.Max(custom, this is EmptySpaceItem ? 0 : rcMin >= 0 ? rcMin : Math.Min(own, 100));
                return Math.Max(Math.Max(own, custom), rcMin);
            }
        }
        internal override void Arrange(Rectangle r, bool show)
        {
            base.Arrange(r, show);
            SetShown(show);
            if (!show) { textBounds = Rectangle.Empty; return; }
            var inner = new Rectangle(r.X + Padding.Left, r.Y + Padding.Top, Math.Max(0, r.Width - Padding.Width), Math.Max(0, r.Height - Padding.Height));
            textBounds = Rectangle.Empty;
            if (TextVisible && Text != "")
            {
                if (TextLocation == Locations.Top) { textBounds = new Rectangle(inner.X, inner.Y, inner.Width, 16); inner.Y += 16; inner.Height -= 16; }
                else
                {
                    int lw;
                    using (var g = Owner?.CreateGraphics()) lw = labelWidthOverride >= 0 ? labelWidthOverride : (g == null ? 80 : LabelWidth(g));
                    if (TextLocation == Locations.Right) { textBounds = new Rectangle(inner.Right - lw, inner.Y, lw, inner.Height); inner.Width -= lw; }
                    else { textBounds = new Rectangle(inner.X, inner.Y, lw, Math.Min(inner.Height, 24)); inner.X += lw; inner.Width -= lw; }
                }
            }
            if (control != null && !ControlHiddenByApp)
            {
                var h = inner.Height;
                if (!hasDesignPosition && !LayoutGroup.IsStretchable(this)) h = Math.Min(h, Math.Max(control.Height, 1));
                // a control with a fixed height range (e.g. a nav bar) keeps it, so it doesn't fight the layout
                if (control is global::DevExpress.Utils.Controls.IXtraResizableControl rc)
                {
                    if (rc.MaxSize.Height > 0 && h > rc.MaxSize.Height) h = rc.MaxSize.Height;
                    if (rc.MinSize.Height > 0 && h < rc.MinSize.Height) h = rc.MinSize.Height;
                }
                control.SetBounds(inner.X, inner.Y, Math.Max(1, inner.Width), Math.Max(1, h));
            }
        }
        internal override void Paint(Graphics g)
        {
            if (textBounds.IsEmpty || !TextVisible) return;
            var flags = TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | (TextLocation == Locations.Top ? TextFormatFlags.Bottom : 0);
            if (AppearanceItemCaption.TextOptions.HAlignment == HorzAlignment.Far) flags |= TextFormatFlags.Right;
            var color = AppearanceItemCaption.Options.UseForeColor ? AppearanceItemCaption.ForeColor : SystemColors.ControlText;
            if (control != null && !control.Enabled) color = SystemColors.GrayText;
            TextRenderer.DrawText(g, Text, CaptionFont, textBounds, color, flags);
        }
    }
    public partial class LayoutItem : LayoutControlItem { }
    public partial class EmptySpaceItem : LayoutControlItem
    {
        public EmptySpaceItem() { TextVisible = false; }
        public EmptySpaceItem(LayoutControlGroup parent) : this() { parent?.Items.Add(this); }
        internal override int PreferredHeight => Size.Height > 0 ? Size.Height : 10;
        internal override int MinHeight => SizeConstraintsType == SizeConstraintsType.Custom ? MinSize.Height : 0;
    }
    public partial class SimpleSeparator : BaseLayoutItem
    {
        internal override int PreferredHeight => 2;
        internal override bool Stretches => Size.Height > Size.Width;
        internal override void Paint(Graphics g) { if (!bounds.IsEmpty) g.DrawLine(SystemPens.ControlDark, bounds.Left, bounds.Top + bounds.Height / 2, bounds.Right, bounds.Top + bounds.Height / 2); }
    }
    public partial class SplitterItem : BaseLayoutItem
    {
        public SplitterItemFixedStyles FixedStyle { get; set; }
        public bool Inverted { get; set; }
        public DefaultBoolean IsCollapsible { get; set; }
        public bool IsCollapsed { get; set; }
        /// <summary>A splitter lying across (wider than high) moves vertically.</summary>
        public bool IsHorizontal => Size.Width >= Size.Height;
        /// <summary>
        /// Never raised in this stub: splitters are placed like other items but cannot be dragged.
        /// In DevExpress, dragging a splitter resizes the items on either side and raises this
        /// event.
        /// </summary>
        public event EventHandler PositionChanged;
        internal override int PreferredHeight => 6;
        internal override bool Stretches => !IsHorizontal;
    }

    public partial class LayoutGroupItemCollection : CollectionBase, IEnumerable<BaseLayoutItem>
    {
        readonly LayoutControlGroup group;
        public LayoutGroupItemCollection(LayoutControlGroup group) { this.group = group; }
        public BaseLayoutItem this[int index] => (BaseLayoutItem)List[index];
        public int Add(BaseLayoutItem item) { if (List.Contains(item)) return List.IndexOf(item); item.parent?.Items.Remove(item); item.parent = group; var i = List.Add(item); group.OnItemsChanged(item); return i; }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) Add(i); }
        public void Insert(int index, BaseLayoutItem item) { item.parent?.Items.Remove(item); item.parent = group; List.Insert(index, item); group.OnItemsChanged(item); }
        public void Remove(BaseLayoutItem item) { if (!List.Contains(item)) return; List.Remove(item); item.parent = null; group.OnItemsChanged(null); }
        public bool Contains(BaseLayoutItem item) => List.Contains(item);
        public int IndexOf(BaseLayoutItem item) => List.IndexOf(item);
        public BaseLayoutItem FindByName(string name) => InnerList.Cast<BaseLayoutItem>().FirstOrDefault(i => i.Name == name);
        IEnumerator<BaseLayoutItem> IEnumerable<BaseLayoutItem>.GetEnumerator() => InnerList.Cast<BaseLayoutItem>().GetEnumerator();
    }

    /// <summary>A group of items (with frame and caption when GroupBordersVisible).</summary>
    public partial class LayoutGroup : BaseLayoutItem
    {
        bool expanded = true;
        public LayoutGroup() { Items = new LayoutGroupItemCollection(this as LayoutControlGroup); Padding = new Utils.Padding(5); }
        public LayoutGroupItemCollection Items { get; }
        public bool GroupBordersVisible { get => borders; set { borders = value; Changed(); } }
        bool borders = true;
        public bool ExpandButtonVisible { get; set; }
        public bool Expanded { get => expanded; set { expanded = value; Changed(); } }
        /// <summary>
        /// This stub has no double-click handling, so the setting has no effect; only a single
        /// click on the caption toggles a group with ExpandButtonVisible. In DevExpress, a group
        /// with this set expands or collapses when its caption is double-clicked.
        /// </summary>
        public bool ExpandOnDoubleClick { get; set; }
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        public AppearanceObject AppearanceGroup { get; } = new AppearanceObject();
        public LayoutItemImageOptions CaptionImageOptions { get; } = new LayoutItemImageOptions();
        public bool AllowDrawBackground { get; set; } = true;
        public XtraEditors.ButtonPanel.BaseButtonCollection CustomHeaderButtons { get; } = new XtraEditors.ButtonPanel.BaseButtonCollection();
        public OptionsItemText OptionsItemText { get; } = new OptionsItemText();
        public int Count => Items.Count;
        internal void OnItemsChanged(BaseLayoutItem item)
        {
            var o = Owner;
            if (item is LayoutControlItem lci && lci.Control != null && o != null && lci.Control.Parent != o) o.Controls.Add(lci.Control);
            if (o != null) { o.OnItemsChanged(); if (!o.IsUpdateLocked) o.PerformLayout(); }
        }
        public LayoutControlItem AddItem() { var i = new LayoutControlItem(); Items.Add(i); return i; }
        public LayoutControlItem AddItem(string text) { var i = new LayoutControlItem { Text = text }; Items.Add(i); return i; }
        public LayoutControlItem AddItem(string text, Control control) { var i = new LayoutControlItem { Text = text, Name = control?.Name ?? "" }; Items.Add(i); i.Control = control; return i; }
        public BaseLayoutItem AddItem(BaseLayoutItem item) { Items.Add(item); return item; }
        public void Add(BaseLayoutItem item) => Items.Add(item);
        public void AddRange(BaseLayoutItem[] items) => Items.AddRange(items);
        public void Remove(BaseLayoutItem item) => Items.Remove(item);
        public BaseLayoutItem GetItemByName(string name) { foreach (var i in Items.Cast<BaseLayoutItem>()) { if (i.Name == name) return i; if (i is LayoutGroup g && g.GetItemByName(name) is BaseLayoutItem r) return r; if (i is TabbedGroup t) foreach (LayoutGroup p in t.TabPages) if (p.Name == name) return p; else if (p.GetItemByName(name) is BaseLayoutItem rr) return rr; } return null; }
        /// <summary>
        /// Empty in this stub, so the items keep their sizes. DevExpress resizes the group's items
        /// to fit their content.
        /// </summary>
        public void BestFit() { }
        public void Clear() { foreach (var i in Items.Cast<BaseLayoutItem>().ToList()) Items.Remove(i); }

        internal bool IsTabPage => (this as LayoutControlGroup)?.ParentTabbedGroup != null;
        internal bool ShowsBorders => GroupBordersVisible && !IsTabPage;
        internal int CaptionHeight => ShowsBorders && TextVisible ? 22 : 0;
        internal override void ApplyEnabled(bool value) { foreach (BaseLayoutItem i in Items) i.Enabled = value; }
        /// <summary>Insets of the content area inside the group.</summary>
        internal Utils.Padding ContentInsets()
        {
            if (ShowsBorders) return new Utils.Padding(10, 10, 10 + CaptionHeight, 10);
            return EnableIndentsWithoutBorders == DefaultBoolean.True || (parent == null && this is LayoutControlGroup) ? Padding.Left >= 0 && Padding.Width > 0 ? Padding : new Utils.Padding(0) : new Utils.Padding(0);
        }
        internal override int PreferredHeight
        {
            get
            {
                if (!expanded) return CaptionHeight + 4;
                var ins = ContentInsets();
                var content = DesignedContent();
                int h = content.Height;
                foreach (var i in Items.Cast<BaseLayoutItem>().Where(i => !i.hasDesignPosition && i.Visible)) h += i.PreferredHeight;
                return Math.Max(Size.Height > 0 && content.Height > 0 ? Size.Height : 0, h + ins.Height);
            }
        }
        internal override bool Stretches => expanded && Items.Cast<BaseLayoutItem>().Any(i => i.Visible && !i.IsHidden && i.Stretches);
        internal override int MinHeight
        {
            get
            {
                if (!expanded) return CaptionHeight + 4;
                Rows(0, out var min, out _);
                return Insets().Height + min + Items.Cast<BaseLayoutItem>().Where(i => !(i.hasDesignPosition && !i.Size.IsEmpty) && i.Visible && !i.IsHidden).Sum(i => i.PreferredHeight);
            }
        }
        internal override int MinWidth
        {
            get
            {
                Cols(0, out var min);
                return Insets().Width + Math.Max(min, Items.Cast<BaseLayoutItem>().Where(i => !(i.hasDesignPosition && !i.Size.IsEmpty) && i.Visible && !i.IsHidden).Select(i => i.MinWidth).DefaultIfEmpty(0).Max());
            }
        }
        IEnumerable<BaseLayoutItem> Placed => Items.Cast<BaseLayoutItem>().Where(i => i.hasDesignPosition && !i.Size.IsEmpty && i.Visible && !i.IsHidden);
        Dictionary<int, int> Rows(int avail, out int min, out int total) => Share(Placed.Select(i => (i.Location.Y, i.Location.Y + i.Size.Height, i.MinHeight, i.Stretches)).ToList(), avail, out min, out total);
        Dictionary<int, int> Cols(int avail, out int min) => Share(Placed.Select(i => (i.Location.X, i.Location.X + i.Size.Width, i.MinWidth, true)).ToList(), avail, out min, out _);
        Rectangle DesignedContent()
        {
            var placed = Items.Cast<BaseLayoutItem>().Where(i => i.hasDesignPosition && !i.Size.IsEmpty).ToList();
            if (placed.Count == 0) return Rectangle.Empty;
            return new Rectangle(0, 0, placed.Max(i => i.Location.X + i.Size.Width), placed.Max(i => i.Location.Y + i.Size.Height));
        }
        /// <summary>The insets of the content; with designer positions, from the room the designer left around them.</summary>
        Utils.Padding Insets()
        {
            var ins = ContentInsets();
            var designed = DesignedContent();
            if (designed.IsEmpty || Size.Width <= 0) return ins;
            int extraX = Math.Max(0, Size.Width - designed.Width), extraY = Math.Max(0, Size.Height - designed.Height);
            int left = ShowsBorders ? extraX / 2 : Math.Min(ins.Left, extraX / 2), top = Math.Max(0, extraY - (ShowsBorders ? extraX / 2 : left));
            return new Utils.Padding(left, left, top, left);
        }
        /// <summary>Where the designed rows (or columns) of the shown items lie in avail pixels: the designer's edges (tops and bottoms) cut it
        /// into bands; every item gets at least its minimum, and the bands that only stretching items cross give or take the rest
        /// (shrinking first down to those minimums, growing in proportion to their designed size). Returns the place of each edge.</summary>
        static Dictionary<int, int> Share(List<(int a, int b, int min, bool stretch)> shown, int avail, out int min, out int total)
        {
            var edges = shown.SelectMany(i => new[] { i.a, i.b }).Append(0).Distinct().OrderBy(e => e).ToList();
            int n = edges.Count - 1;
            var d = new int[n]; var low = new int[n]; var flex = new bool[n];
            for (int k = 0; k < n; k++) { d[k] = edges[k + 1] - edges[k]; flex[k] = !shown.Any(i => !i.stretch && i.a <= edges[k] && i.b >= edges[k + 1]); low[k] = flex[k] ? 0 : d[k]; }
            foreach (var i in shown.OrderBy(i => i.b - i.a))
            {
                int a = edges.IndexOf(i.a), b = edges.IndexOf(i.b), lack = i.min - Enumerable.Range(a, b - a).Sum(k => low[k]);
                // the lack goes to the item's stretching bands (else to all of its bands), in proportion to their size
                var to = Enumerable.Range(a, b - a).Where(k => flex[k]).DefaultIfEmpty(-1).ToList();
                if (to[0] < 0) to = Enumerable.Range(a, b - a).ToList();
                for (int j = 0, rest = to.Sum(k => d[k]); j < to.Count && lack > 0; rest -= d[to[j]], j++)
                {
                    var add = j == to.Count - 1 || rest == 0 ? lack : (int)Math.Ceiling(lack * (double)d[to[j]] / rest);
                    low[to[j]] += add; lack -= add;
                }
            }
            min = low.Sum();
            int slack = Enumerable.Range(0, n).Where(k => flex[k]).Sum(k => Math.Max(0, d[k] - low[k])), grow = Enumerable.Range(0, n).Where(k => flex[k]).Sum(k => d[k]);
            int extra = Math.Max(0, avail - min);
            var at = new Dictionary<int, int> { [edges[0]] = 0 };
            double pos = 0;
            for (int k = 0; k < n; k++)
            {
                double give = !flex[k] ? 0 : extra <= slack ? (slack == 0 ? 0 : Math.Max(0, d[k] - low[k]) * (double)extra / slack) : Math.Max(0, d[k] - low[k]) + (extra - slack) * (double)d[k] / grow;
                pos += low[k] + give;
                at[edges[k + 1]] = (int)Math.Round(pos);
            }
            total = at[edges[n]];
            return at;
        }
        /// <summary>Places the items: designer positions fitted into r (see Share), the others stacked below.</summary>
        internal override void Arrange(Rectangle r, bool show)
        {
            base.Arrange(r, show);
            var items = Items.Cast<BaseLayoutItem>().ToList();
            bool showChildren = show && expanded;
            if (!showChildren) { foreach (var i in items) i.Arrange(Rectangle.Empty, false); return; }
            var ins = Insets();
            var designed = DesignedContent();
            var content = new Rectangle(r.X + ins.Left, r.Y + ins.Top, Math.Max(0, r.Width - ins.Width), Math.Max(0, r.Height - ins.Height));
            double sx = designed.Width > 0 ? (double)content.Width / designed.Width : 1;
            var cols = Cols(content.Width, out _);
            var flow = items.Where(i => !(i.hasDesignPosition && !i.Size.IsEmpty)).ToList();
            var rows = Rows(content.Height - flow.Where(i => i.Visible && !i.IsHidden).Sum(i => i.PreferredHeight), out _, out var rowsH);
            int y = content.Y + rowsH;
            int labelW = 0;
            var owner = Owner;
            if (owner != null && flow.Count > 0) using (var g = owner.CreateGraphics()) labelW = flow.OfType<LayoutControlItem>().Where(i => i.Visible && !(i is EmptySpaceItem)).Select(i => i.TextLocation == Locations.Default || i.TextLocation == Locations.Left ? i.LabelWidth(g) : 0).DefaultIfEmpty(0).Max();
            // narrower than designed: the captions of the placed items take the width of their texts (still aligned), the controls the rest
            var placedLabels = items.OfType<LayoutControlItem>().Where(i => i.hasDesignPosition && i.Visible && (i.TextLocation == Locations.Default || i.TextLocation == Locations.Left)).ToList();
            if (owner != null && sx < 1 && placedLabels.Count > 0) using (var g = owner.CreateGraphics()) { var w = placedLabels.Max(i => i.LabelWidth(g, true)); placedLabels.ForEach(i => i.labelWidthOverride = Math.Min(w, i.LabelWidth(g))); }
            // extra height (beyond the stacked items) goes to the last stretchable one (a group, grid, tree, memo, list …)
            int flowH = flow.Where(i => i.Visible && !i.IsHidden).Sum(i => i.PreferredHeight);
            int extra = Math.Max(0, content.Bottom - (y + flowH));
            var stretch = extra > 0 ? flow.LastOrDefault(i => i.Visible && !i.IsHidden && IsStretchable(i)) : null;
            foreach (var i in items)
            {
                bool vis = i.Visible && !i.IsHidden && !(i is LayoutControlItem c && c.ControlHiddenByApp && !i.hasDesignPosition);
                if (i.hasDesignPosition && !i.Size.IsEmpty)
                {
                    int x0 = content.X + (cols.TryGetValue(i.Location.X, out var c0) ? c0 : 0), x1 = content.X + (cols.TryGetValue(i.Location.X + i.Size.Width, out var c1) ? c1 : 0);
                    if (i is LayoutControlItem li && sx >= 1) li.labelWidthOverride = -1;
                    vis = vis && rows.ContainsKey(i.Location.Y);
                    i.Arrange(vis ? new Rectangle(x0, content.Y + rows[i.Location.Y], x1 - x0, rows[i.Location.Y + i.Size.Height] - rows[i.Location.Y]) : Rectangle.Empty, vis);
                }
                else
                {
                    if (!vis) { i.Arrange(Rectangle.Empty, false); continue; }
                    if (i is LayoutControlItem li) li.labelWidthOverride = labelW;
                    var h = i.PreferredHeight + (i == stretch ? extra : 0);
                    i.Arrange(new Rectangle(content.X, y, content.Width, h), true);
                    y += h;
                }
            }
        }
        internal override void SetShown(bool show) { foreach (BaseLayoutItem i in Items) if (!show) i.Arrange(Rectangle.Empty, false); }
        internal static bool IsStretchable(BaseLayoutItem i) => i is LayoutGroup || i is TabbedGroup || (i is LayoutControlItem li && li.Control != null && !(li is EmptySpaceItem) && !(li.Control is XtraEditors.BaseEdit && !(li.Control is XtraEditors.MemoEdit) && !(li.Control is XtraEditors.RadioGroup)) && !(li.Control is ButtonBase) && !(li.Control is Label));
        internal override void Paint(Graphics g)
        {
            if (bounds.IsEmpty) return;
            if (ShowsBorders)
            {
                var frame = new Rectangle(bounds.X + 2, bounds.Y + 2, bounds.Width - 5, bounds.Height - 5);
                g.DrawRectangle(SystemPens.ControlDark, frame);
                if (TextVisible && Text != "")
                {
                    var cap = new Rectangle(frame.X + 1, frame.Y + 1, frame.Width - 1, CaptionHeight - 2);
                    using (var b = new SolidBrush(SystemColors.ControlLight)) g.FillRectangle(b, cap);
                    var t = (ExpandButtonVisible ? (expanded ? "▾ " : "▸ ") : "") + Text;
                    TextRenderer.DrawText(g, t, new Font(AppearanceGroup.Options.UseFont ? AppearanceGroup.Font : Control.DefaultFont, FontStyle.Bold), new Rectangle(cap.X + 4, cap.Y, cap.Width - 8, cap.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                    PaintHeaderButtons(g, cap);
                }
            }
            if (expanded) foreach (BaseLayoutItem i in Items) if (!i.bounds.IsEmpty) i.Paint(g);
        }
    }
    public partial class OptionsItemText { public TextAlignModeGroup TextAlignMode { get; set; } public int TextToControlDistance { get; set; } = 5; }
    public partial class LayoutControlGroup : LayoutGroup
    {
        public LayoutControlGroup() { }
        public LayoutControlGroup(LayoutControl owner) { this.owner = owner; }
        public TabbedGroup ParentTabbedGroup { get; internal set; }
        public override LayoutControl Owner => ParentTabbedGroup?.Owner ?? base.Owner;
    }

    public partial class TabbedGroupPageCollection : CollectionBase
    {
        readonly TabbedGroup owner;
        public TabbedGroupPageCollection(TabbedGroup owner) { this.owner = owner; }
        public LayoutGroup this[int index] => (LayoutGroup)List[index];
        public int Add(BaseLayoutItem page) { var g = (LayoutControlGroup)page; g.ParentTabbedGroup = owner; var i = List.Add(g); owner.PagesChanged(); return i; }
        public void AddRange(BaseLayoutItem[] pages) { foreach (var p in pages) Add(p); }
        public void Insert(int index, BaseLayoutItem page) { var g = (LayoutControlGroup)page; g.ParentTabbedGroup = owner; List.Insert(index, g); owner.PagesChanged(); }
        public void Remove(BaseLayoutItem page) { List.Remove(page); owner.PagesChanged(); }
        public int IndexOf(BaseLayoutItem page) => List.IndexOf(page);
        public bool Contains(BaseLayoutItem page) => List.Contains(page);
    }
    /// <summary>Tab pages: headers painted on top (click selects), the selected page's items shown.</summary>
    public partial class TabbedGroup : BaseLayoutItem
    {
        int selected;
        internal readonly List<Rectangle> headers = new List<Rectangle>();
        public TabbedGroup() { TabPages = new TabbedGroupPageCollection(this); }
        public TabbedGroupPageCollection TabPages { get; }
        public int SelectedTabPageIndex { get => selected; set { if (selected == value) return; selected = value; Changed(); } }
        public LayoutGroup SelectedTabPage { get => selected >= 0 && selected < TabPages.Count ? TabPages[selected] : null; set { var i = TabPages.IndexOf(value); if (i >= 0) SelectedTabPageIndex = i; } }
        /// <summary>
        /// Ignored in this stub: tab headers are always laid out and painted. DevExpress hides the
        /// headers when this is False.
        /// </summary>
        public DefaultBoolean ShowTabHeader { get; set; }
        internal void PagesChanged() { var o = Owner; if (o != null && !o.IsUpdateLocked) o.PerformLayout(); }
        internal override int PreferredHeight => Math.Max(Size.Height, 24 + (SelectedTabPage?.PreferredHeight ?? 0));
        internal override int MinHeight => 26 + (SelectedTabPage?.MinHeight ?? 0);
        internal override int MinWidth => 4 + TabPages.Cast<LayoutGroup>().Select(p => p.MinWidth).DefaultIfEmpty(0).Max();
        internal override bool Stretches => TabPages.Cast<LayoutGroup>().Any(p => p.Stretches);
        internal override void Arrange(Rectangle r, bool show)
        {
            base.Arrange(r, show);
            headers.Clear();
            var owner = Owner;
            int x = r.X + 2;
            using (var g = owner?.CreateGraphics())
                foreach (LayoutGroup p in TabPages)
                {
                    int w = g == null ? 80 : (int)g.MeasureString(p.Text, Control.DefaultFont).Width + 16;
                    headers.Add(p.Visible ? new Rectangle(x, r.Y + 2, w, 20) : Rectangle.Empty);
                    if (p.Visible) x += w + 2;
                }
            var content = new Rectangle(r.X + 2, r.Y + 24, Math.Max(0, r.Width - 4), Math.Max(0, r.Height - 26));
            for (int i = 0; i < TabPages.Count; i++)
            {
                var p = TabPages[i];
                bool vis = show && i == selected;
                var saveBorders = p.GroupBordersVisible;
                p.Arrange(vis ? content : Rectangle.Empty, vis);
            }
        }
        internal override void Paint(Graphics g)
        {
            if (bounds.IsEmpty) return;
            g.DrawRectangle(SystemPens.ControlDark, bounds.X + 1, bounds.Y + 22, bounds.Width - 3, bounds.Height - 24);
            for (int i = 0; i < headers.Count; i++)
            {
                var h = headers[i];
                if (h.IsEmpty) continue;
                using (var b = new SolidBrush(i == selected ? SystemColors.Window : SystemColors.ControlLight)) g.FillRectangle(b, h);
                g.DrawRectangle(SystemPens.ControlDark, h);
                TextRenderer.DrawText(g, TabPages[i].Text, Control.DefaultFont, h, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            }
            var sel = SelectedTabPage;
            if (sel != null) foreach (BaseLayoutItem i in sel.Items) if (!i.bounds.IsEmpty) i.Paint(g);
        }
    }
    public partial class TabbedControlGroup : TabbedGroup
    {
        public TabbedControlGroup() { }
        public new LayoutControlGroup SelectedTabPage { get => (LayoutControlGroup)base.SelectedTabPage; set => base.SelectedTabPage = value; }
    }

    public partial class ReadOnlyItemCollection : List<BaseLayoutItem>
    {
        public ReadOnlyItemCollection(IEnumerable<BaseLayoutItem> items) : base(items) { }
        public BaseLayoutItem FindByName(string name) => this.FirstOrDefault(i => i.Name == name);
    }
    public partial class HiddenItemsCollection : List<BaseLayoutItem>
    {
        readonly LayoutControl owner;
        public HiddenItemsCollection(LayoutControl owner) { this.owner = owner; }
        public new void Add(BaseLayoutItem item) { if (Contains(item)) return; base.Add(item); if (item.owner == null) item.owner = owner; owner.PerformLayout(); }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) Add(i); }
        public new void Remove(BaseLayoutItem item) { base.Remove(item); owner.PerformLayout(); }
        public BaseLayoutItem FindByName(string name) => this.FirstOrDefault(i => i.Name == name);
    }

    public partial class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(DXPopupMenu menu, BaseLayoutItemHitInfo hitInfo) { Menu = menu; HitInfo = hitInfo; Point = hitInfo?.HitPoint ?? Point.Empty; }
        public DXPopupMenu Menu { get; set; }
        public BaseLayoutItemHitInfo HitInfo { get; }
        public Point Point { get; }
        public bool Allow { get; set; } = true;
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
    public partial class ItemDraggingEventArgs : CancelEventArgs { public ItemDraggingEventArgs(BaseLayoutItem item) { Item = item; } public BaseLayoutItem Item { get; } public bool Allow { get; set; } = true; }
    public delegate void ItemDraggingEventHandler(object sender, ItemDraggingEventArgs e);

    public partial class LayoutControlOptionsView
    {
        public bool AllowHotTrack { get; set; }
        public bool UseDefaultDragAndDropRendering { get; set; } = true;
        public DefaultBoolean IsReadOnly { get; set; }
    }
    public partial class OptionsCustomizationForm
    {
        public Rectangle DesignTimeCustomizationFormPositionAndSize { get; set; }
        public bool ShowLoadButton { get; set; } = true;
        public bool ShowSaveButton { get; set; } = true;
        public bool ShowPropertyGrid { get; set; }
    }
    public partial class OptionsSerialization
    {
        public DefaultBoolean StoreAppearance { get; set; }
        public DefaultBoolean StoreText { get; set; }
        public bool RestoreLayoutItemText { get; set; } = true;
        public bool RestoreLayoutItemCustomizationFormText { get; set; } = true;
    }
    public partial class OptionsFocus { public bool AllowFocusControlOnLabelClick { get; set; } }

    /// <summary>The layout control: places the items of Root (see LayoutGroup.Arrange) and paints captions/frames.</summary>
    public partial class LayoutControl : ContainerControl, ILayoutControl, XtraEditors.IStyleController, ISupportInitialize
    {
        LayoutControlGroup root;
        int updateCount, initCount;
        Type customizationFormType;
        public LayoutControl() { SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true); HiddenItems = new HiddenItemsCollection(this); Root = new LayoutControlGroup(this) { Name = "Root", GroupBordersVisible = false, TextVisible = false, EnableIndentsWithoutBorders = DefaultBoolean.True, Padding = new Utils.Padding(10) }; AutoScroll = true; }
        /// <summary>
        /// The createRoot argument is ignored: the parameterless constructor always creates the
        /// Root group. In DevExpress, false leaves the control without a root group.
        /// </summary>
        public LayoutControl(bool createRoot) : this() { }
        public LayoutControlGroup Root { get => root; set { root = value; if (value != null) { value.owner = this; value.parent = null; } PerformLayout(); } }
        public LayoutControlGroup RootGroup => root;
        public ReadOnlyItemCollection Items { get { var all = new List<BaseLayoutItem>(); void Walk(BaseLayoutItem i) { all.Add(i); if (i is LayoutGroup g) foreach (BaseLayoutItem c in g.Items) Walk(c); if (i is TabbedGroup t) foreach (LayoutGroup p in t.TabPages) Walk(p); } if (root != null) Walk(root); all.AddRange(HiddenItems.Where(h => !all.Contains(h))); return new ReadOnlyItemCollection(all); } }
        public HiddenItemsCollection HiddenItems { get; }
        public LayoutControlOptionsView OptionsView { get; } = new LayoutControlOptionsView();
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public OptionsSerialization OptionsSerialization { get; } = new OptionsSerialization();
        public OptionsItemText OptionsItemText { get; } = new OptionsItemText();
        public OptionsFocus OptionsFocus { get; } = new OptionsFocus();
        public LayoutAppearanceCollection Appearance { get; } = new LayoutAppearanceCollection();
        /// <summary>
        /// Ignored in this stub: captions, group frames and tab headers are painted in system
        /// colors. DevExpress paints them with the skin chosen through LookAndFeel.
        /// </summary>
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
        public bool AllowCustomization { get; set; } = true;
        public bool IsUpdateLocked => updateCount > 0 || initCount > 0;
        public bool IsInitialized => initCount == 0;
        public Customization.UndoManager UndoManager { get; } = new Customization.UndoManager();
        public object Images { get; set; }
        public Control Control => this;
        /// <summary>
        /// ItemAdded, ItemRemoved, Updated and LayoutUpgrade are never raised in this stub. Changed
        /// comes only from EndUpdate and from item changes made outside an update. DevExpress
        /// raises ItemAdded and ItemRemoved as items join or leave the layout.
        /// </summary>
        public event EventHandler Changed, Updated, ItemAdded, ItemRemoved, LayoutUpgrade;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        /// <summary>
        /// Never raised, since items cannot be dragged in this stub. DevExpress raises it when the
        /// user starts dragging an item during customization.
        /// </summary>
        public event ItemDraggingEventHandler ItemDragging;
        public void BeginUpdate() => updateCount++;
        public void EndUpdate() { if (--updateCount <= 0) { updateCount = 0; PerformLayout(); Invalidate(); Changed?.Invoke(this, EventArgs.Empty); } }
        public void BeginInit() => initCount++;
        public void EndInit() { if (--initCount <= 0) { initCount = 0; PerformLayout(); } }
        internal void OnItemsChanged() { if (!IsUpdateLocked) Changed?.Invoke(this, EventArgs.Empty); }
        public LayoutControlItem GetItemByControl(Control control) => Items.OfType<LayoutControlItem>().FirstOrDefault(i => i.Control == control);
        /// <summary>
        /// The group argument is ignored. The search covers every item of the control, hidden items
        /// included, unlike DevExpress, which looks only within the given group.
        /// </summary>
        public LayoutControlItem GetItemByControl(Control control, LayoutControlGroup group) => GetItemByControl(control);
        public LayoutControlItem AddItem(string text, Control control) => root.AddItem(text, control);
        public LayoutControlItem AddItem() => root.AddItem();
        public void Clear() { root?.Clear(); HiddenItems.Clear(); }
        /// <summary>
        /// Both flags are ignored: hidden items are always cleared, and the items' controls are
        /// never disposed. DevExpress clears hidden items and disposes the controls only when these
        /// flags ask for it.
        /// </summary>
        public void Clear(bool clearHiddenItems, bool disposeControls) => Clear();
        /// <summary>
        /// Empty in this stub, so no item is resized. DevExpress fits the items' sizes to their
        /// content.
        /// </summary>
        public void BestFit() { }
        /// <summary>
        /// The type is only stored: nothing in this stub shows a customization form, and the
        /// right-click menu offers no command to open one. DevExpress opens the registered form
        /// when layout customization starts.
        /// </summary>
        public void RegisterUserCustomizationForm(Type customizationFormType) => this.customizationFormType = customizationFormType;
        public bool IsModified { get; set; }
        Form customizationForm;
        /// <summary>Opens the registered customization form (owner = this control).</summary>
        string defaultLayout;
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); if (defaultLayout == null) defaultLayout = SaveLayoutToXmlString(); PerformLayout(); }
        public void RestoreDefaultLayout() { if (defaultLayout != null) RestoreFromXElement(XElement.Parse(defaultLayout)); }

        protected override void OnLayout(LayoutEventArgs e)
        {
            try { base.OnLayout(e); } catch (ArgumentOutOfRangeException) { } // Mono scroll recalculation, see OnSizeChanged
            if (root == null || IsUpdateLocked) return;
            var rect = DisplayRectangle;
            var need = root.MinHeight;
            // when the items scroll, they leave room for the vertical scroll bar (no horizontal one)
            var r = new Rectangle(rect.X, rect.Y, ClientSize.Width - (need > ClientSize.Height ? SystemInformation.VerticalScrollBarWidth : 0), Math.Max(ClientSize.Height, need));
            root.Arrange(r, true);
            foreach (var h in HiddenItems) h.Arrange(Rectangle.Empty, false);
            AutoScrollMinSize = need > ClientSize.Height ? new Size(0, need) : Size.Empty;
            Invalidate();
        }
        /// <summary>Scrolled: the items (and their painted captions and frames) are placed anew at the scrolled position.</summary>
        protected override void OnScroll(ScrollEventArgs se) { base.OnScroll(se); PerformLayout(); }
        protected override void OnMouseWheel(MouseEventArgs e) { base.OnMouseWheel(e); PerformLayout(); }
        /// <summary>Mono's scroll recalculation can throw when an auto-scroll control is resized or laid out after its handle exists; the items are arranged in OnLayout anyway.</summary>
        protected override void OnSizeChanged(EventArgs e)
        {
            try { base.OnSizeChanged(e); } catch (ArgumentOutOfRangeException) { }
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            root?.Paint(e.Graphics);
        }
        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var hi = CalcHitInfo(e.Location);
            if (e.Button == MouseButtons.Left)
            {
                if (hi.HitType == LayoutItemHitTest.TabHeader && hi.Item is TabbedGroup tg) { tg.SelectedTabPageIndex = tabIndex; }
                else if (hi.HitType == LayoutItemHitTest.GroupCaption && hi.Item is LayoutGroup hg && hg.HeaderButtonAt(e.Location) is XtraEditors.ButtonPanel.BaseButton hb) hg.RaiseCustomButtonClick(hb);
                else if (hi.HitType == LayoutItemHitTest.GroupCaption && hi.Item is LayoutGroup g && g.ExpandButtonVisible) g.Expanded = !g.Expanded;
            }
            else if (e.Button == MouseButtons.Right) ShowContextMenu(e.Location, hi);
        }
        int tabIndex;
        /// <summary>
        /// The menu starts empty and is shown only if a PopupMenuShowing handler adds visible
        /// items. DevExpress fills its layout context menu with its own commands, such as
        /// customizing the layout, before raising the event.
        /// </summary>
        internal void ShowContextMenu(Point pt, BaseLayoutItemHitInfo hi)
        {
            var menu = new DXPopupMenu();
            var args = new PopupMenuShowingEventArgs(menu, hi);
            PopupMenuShowing?.Invoke(this, args);
            if (args.Allow && args.Menu != null && args.Menu.Items.VisibleItemCount > 0) args.Menu.ShowPopup(this, pt);
        }
        public BaseLayoutItemHitInfo CalcHitInfo(Point pt)
        {
            var hi = new BaseLayoutItemHitInfo { HitPoint = pt };
            void Find(BaseLayoutItem i)
            {
                if (i.bounds.IsEmpty || !i.bounds.Contains(pt)) return;
                hi.Item = i;
                hi.HitType = !i.textBounds.IsEmpty && i.textBounds.Contains(pt) ? LayoutItemHitTest.TextArea : LayoutItemHitTest.Item;
                if (i is TabbedGroup t)
                {
                    for (int k = 0; k < t.headers.Count; k++) if (t.headers[k].Contains(pt)) { hi.HitType = LayoutItemHitTest.TabHeader; tabIndex = k; return; }
                    var sel = t.SelectedTabPage; if (sel != null) Find(sel);
                    return;
                }
                if (i is LayoutGroup g)
                {
                    if (g.ShowsBorders && pt.Y < g.bounds.Y + g.CaptionHeight + 2) { hi.HitType = LayoutItemHitTest.GroupCaption; return; }
                    foreach (BaseLayoutItem c in g.Items) Find(c);
                }
            }
            if (root != null) Find(root);
            return hi;
        }
        // layout persistence: item placement, visibility, text, expanded/selected states
        public virtual void SaveLayoutToXml(string xmlFile) => SaveToXElement().Save(xmlFile);
        public virtual void SaveLayoutToStream(Stream stream) => SaveToXElement().Save(stream);
        public string SaveLayoutToXmlString() => SaveToXElement().ToString();
        public virtual void RestoreLayoutFromXml(string xmlFile) => RestoreFromXElement(XElement.Load(xmlFile));
        public virtual void RestoreLayoutFromStream(Stream stream) => RestoreFromXElement(XElement.Load(stream));
        /// <summary>
        /// Does nothing in this stub, so the current layout stays as it is. DevExpress reads the
        /// saved layout from the given registry path and applies it.
        /// </summary>
        public virtual void RestoreLayoutFromRegistry(string path) { }
        public void RestoreLayoutFromXmlString(string xml) => RestoreFromXElement(XElement.Parse(xml));
        /// <summary>
        /// Writes this stub's own XML shape: one Item element per item, with its name, parent,
        /// index, place and state as attributes. That is not the layout format DevExpress writes,
        /// so a layout saved by one cannot be restored by the other.
        /// </summary>
        XElement SaveToXElement()
        {
            var x = new XElement("LayoutControl");
            foreach (var i in Items)
            {
                var e = new XElement("Item", new XAttribute("Name", i.Name ?? ""), new XAttribute("Parent", i.Parent?.Name ?? (i is LayoutControlGroup lg && lg.ParentTabbedGroup != null ? "tab:" + lg.ParentTabbedGroup.Name : "")),
                    new XAttribute("Index", i.Parent?.Items.IndexOf(i) ?? -1), new XAttribute("X", i.Location.X), new XAttribute("Y", i.Location.Y), new XAttribute("W", i.Size.Width), new XAttribute("H", i.Size.Height),
                    new XAttribute("Visibility", i.Visibility), new XAttribute("Hidden", HiddenItems.Contains(i)), new XAttribute("TextVisible", i.TextVisible));
                if (OptionsSerialization.StoreText != DefaultBoolean.False) e.Add(new XAttribute("Text", i.Text));
                if (i is LayoutGroup g) e.Add(new XAttribute("Expanded", g.Expanded));
                if (i is TabbedGroup t) e.Add(new XAttribute("Selected", t.SelectedTabPageIndex));
                x.Add(e);
            }
            return x;
        }
        void RestoreFromXElement(XElement x)
        {
            var items = Items.Where(i => !string.IsNullOrEmpty(i.Name)).GroupBy(i => i.Name).ToDictionary(g => g.Key, g => g.First());
            BeginUpdate();
            try
            {
                foreach (var e in x.Elements("Item"))
                {
                    if (!items.TryGetValue((string)e.Attribute("Name") ?? "", out var i)) continue;
                    var pname = (string)e.Attribute("Parent") ?? "";
                    if (pname != "" && !pname.StartsWith("tab:") && items.TryGetValue(pname, out var p) && p is LayoutControlGroup pg && i.Parent != pg) i.Parent = pg;
                    i.Location = new Point((int)e.Attribute("X"), (int)e.Attribute("Y"));
                    i.Size = new Size((int)e.Attribute("W"), (int)e.Attribute("H"));
                    i.Visibility = (LayoutVisibility)Enum.Parse(typeof(LayoutVisibility), (string)e.Attribute("Visibility"));
                    i.TextVisible = (bool)e.Attribute("TextVisible");
                    if (e.Attribute("Text") != null && OptionsSerialization.RestoreLayoutItemText) i.Text = (string)e.Attribute("Text");
                    if ((bool)e.Attribute("Hidden")) { if (!HiddenItems.Contains(i)) HiddenItems.Add(i); } else if (HiddenItems.Contains(i)) HiddenItems.Remove(i);
                    if (i is LayoutGroup g && e.Attribute("Expanded") != null) g.Expanded = (bool)e.Attribute("Expanded");
                    if (i is TabbedGroup t && e.Attribute("Selected") != null) t.SelectedTabPageIndex = (int)e.Attribute("Selected");
                }
            }
            finally { EndUpdate(); }
        }
    }
    public partial class LayoutAppearanceCollection { public AppearanceObject Control { get; } = new AppearanceObject(); }
}

namespace DevExpress.XtraLayout.Customization
{
    /// <summary>Undo/redo of customization steps (none are recorded here).</summary>
    public partial class UndoManager
    {
        /// <summary>
        /// Undo and redo are never allowed in this stub, and Undo and Redo do nothing, because no
        /// customization step is recorded. DevExpress's undo manager records customization changes
        /// so they can be undone and redone.
        /// </summary>
        public bool IsUndoAllowed => false;
        public bool IsRedoAllowed => false;
        public void Undo() { }
        public void Redo() { }
        public void Reset() => UndoStackChanged?.Invoke(this, EventArgs.Empty);
        public event EventHandler UndoStackChanged;
    }
    /// <summary>The form that customizes a layout control (OwnerControl).</summary>
    public partial class UserCustomizationForm : XtraEditors.XtraForm
    {
        public UserCustomizationForm() { }
        public ILayoutControl OwnerControl { get; set; }
    }
}

namespace DevExpress.XtraLayout.Customization.Controls
{
    public enum TreeViewRoles { None, LayoutTreeView, HiddenItemsList }
    /// <summary>The items of the owning customization form's layout as a tree.</summary>
    public partial class LayoutTreeView : TreeView
    {
        public TreeViewRoles Role { get; set; }
        public bool ShowHiddenItemsInTreeView { get; set; }
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            var lc = (FindForm() as UserCustomizationForm)?.OwnerControl;
            if (lc?.RootGroup == null) return;
            Nodes.Clear();
            void Add(TreeNodeCollection nodes, BaseLayoutItem i) { var n = nodes.Add(i.Text != "" ? i.Text : i.Name); n.Tag = i; if (i is LayoutGroup g) foreach (BaseLayoutItem c in g.Items) Add(n.Nodes, c); if (i is TabbedGroup t) foreach (LayoutGroup p in t.TabPages) Add(n.Nodes, p); }
            Add(Nodes, lc.RootGroup);
            ExpandAll();
        }
    }
    /// <summary>The hidden items of the owning customization form's layout.</summary>
    public partial class HiddenItemsList : ListBox, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            var lc = (FindForm() as UserCustomizationForm)?.OwnerControl;
            if (lc == null) return;
            Items.Clear();
            foreach (var i in lc.HiddenItems) Items.Add(i.Text != "" ? i.Text : i.Name);
        }
    }
    public partial class CustomizationPropertyGrid : PropertyGrid
    {
        public new event EventHandler SelectedObjectsChanged;
        protected override void OnSelectedObjectsChanged(EventArgs e) { base.OnSelectedObjectsChanged(e); SelectedObjectsChanged?.Invoke(this, e); }
    }
}

namespace DevExpress.XtraDataLayout
{
    /// <summary>A layout control bound to a data source (items are created by the callers here).</summary>
    public partial class DataLayoutControl : XtraLayout.LayoutControl
    {
        /// <summary>
        /// Only stored: setting it binds no editor and creates no item. In DevExpress, the data
        /// layout control binds its items' editors to this source.
        /// </summary>
        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
    }
}

namespace DevExpress.XtraLayout
{
    public partial class LayoutControlGroup
    {
        // Raised when the group is clicked (DorraLor.Reports subscribes to it).
        public event EventHandler Click;
    }
}
