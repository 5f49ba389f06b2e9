// Stand-in for DevExpress DevExpress.XtraBars (and .Ribbon, .Docking, .Docking2010, .Navigation, .FluentDesignSystem, .ViewInfo, .Styles, .Controls, .Helpers, .Commands), written from the callers.
// A BarManager turns its bars into ToolStrips inside the BarDockControls; items become ToolStrip buttons / menu items that raise ItemClick.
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
using DevExpress.XtraBars.Controls;
using DevExpress.XtraBars.ViewInfo;

namespace DevExpress.XtraBars
{
    /// <summary>
    /// Imitates DevExpress bars, ribbon, docking and navigation on plain Windows Forms controls. A
    /// BarManager turns each Bar into a CustomBarControl, a ToolStrip, inside the BarDockControl
    /// for its side, and creates that dock control on Form if it is missing. It rebuilds whenever
    /// bars, links, MainMenu or StatusBar change, except inside BeginInit or BeginUpdate or while
    /// Form is null. For each link, an item builds a ToolStrip view through MakeView and keeps it
    /// in its views table, so later changes to caption, glyph, enabled state or visibility are
    /// applied to every view. A click on a view goes to DoClick, which raises the item's ItemClick
    /// and then the manager's. Ribbons become TabControl pages of ToolStrips, accordions a
    /// TreeView, galleries a ListBox and dock panels plain Panels, where DevExpress paints all of
    /// these itself.
    /// </summary>
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    public enum BarItemVisibility { Always, Never, OnlyInRuntime }
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    [Flags] public enum BarCanDockStyle { Floating = 1, Top = 4, Bottom = 16, Standalone = 32, All = 63 }
    public enum BarItemLinkAlignment { Default, Left, Right, Near = Left, Far = Right }
    public enum BarButtonStyle { Default, Check, DropDown }
    public enum BarStaticItemSize { None, Content, Spring }
    public enum CheckBoxVisibility { None, BeforeText }
    [Flags] public enum BarLinkUserDefines { PaintStyle = 4, Width = 8, KeyTip = 16 }

    public interface IPopup { }

    public partial class BarShortcut
    {
        public static readonly BarShortcut Empty = new BarShortcut(Keys.None);
        public BarShortcut(Keys key) { Key = key; }
        public Keys Key { get; set; }
        public bool IsExist => Key != Keys.None;
        public override string ToString() => IsExist ? new KeysConverter().ConvertToString(Key) : "";
    }

    public partial class BarItemImageOptions : ImageOptionsBase
    {
        public Image LargeImage { get; set; }
        internal Action Changed;
        public new Image Image { get => base.Image; set { base.Image = value; Changed?.Invoke(); } }
    }

    public partial class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);
    public partial class ShowToolbarsContextMenuEventArgs : EventArgs
    {
        public ShowToolbarsContextMenuEventArgs(BarItemLinkCollection links) { ItemLinks = links; }
        public BarItemLinkCollection ItemLinks { get; }
        public bool Cancel { get; set; }
    }
    public delegate void ShowToolbarsContextMenuEventHandler(object sender, ShowToolbarsContextMenuEventArgs e);

    /// <summary>A command of a bar manager (shown by its links).</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class BarItem : Component
    {
        BarManager manager;
        string caption = "", hint = "";
        bool enabled = true;
        BarItemVisibility visibility;
        internal readonly List<BarItemLink> links = new List<BarItemLink>();
        public BarItem() { ImageOptions.Changed = UpdateViews; }
        public BarItem(BarManager manager) : this() { Manager = manager; }
        public BarItem(BarManager manager, string caption) : this(manager) { this.caption = caption ?? ""; }
        public BarManager Manager
        {
            get => manager;
            set
            {
                if (ReferenceEquals(manager, value)) return;
                manager = value;
                if (value != null && !value.Items.Contains(this)) value.Items.Add(this);
                OnManagerChanged();
            }
        }
        internal void SetManagerQuiet(BarManager m) { if (ReferenceEquals(manager, m)) return; manager = m; OnManagerChanged(); }
        protected virtual void OnManagerChanged() { }
        public string Name { get; set; } = "";
        public int Id { get; set; } = -1;
        public object Tag { get; set; }
        public virtual string Caption { get => caption; set { caption = value ?? ""; UpdateViews(); } }
        public string Description { get; set; } = "";
        public string Hint { get => hint; set { hint = value ?? ""; UpdateViews(); } }
        public bool Enabled { get => enabled; set { enabled = value; UpdateViews(); } }
        public BarItemVisibility Visibility { get => visibility; set { visibility = value; UpdateViews(); } }
        public BarItemPaintStyle PaintStyle { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public BarShortcut ItemShortcut { get; set; } = BarShortcut.Empty;
        public SuperToolTip SuperTip { get; set; }
        public string KeyTip { get; set; } = "";
        public Ribbon.RibbonItemStyles RibbonStyle { get; set; }
        public XtraEditors.Controls.BorderStyles Border { get; set; }
        public BarItemAppearances ItemAppearance { get; } = new BarItemAppearances();
        public int Width { get; set; }
        public Size Size { get; set; }
        public bool IsLoading => manager?.IsLoading ?? false;
        public BarItemLinkReadOnlyCollection Links => new BarItemLinkReadOnlyCollection(links);
        public event ItemClickEventHandler ItemClick;
        /// <summary>Called when a link of this item is clicked: raises ItemClick here and at the manager.</summary>
        protected virtual void OnClick(BarItemLink link) => RaiseItemClick(new ItemClickEventArgs(this, link));
        protected virtual void RaiseItemClick(ItemClickEventArgs e) { ItemClick?.Invoke(this, e); manager?.OnItemClick(e); }
        internal void DoClick(BarItemLink link) => OnClick(link);
        public void Refresh() => UpdateViews();
        public void Reset() { }
        internal readonly Dictionary<ToolStripItem, bool> views = new Dictionary<ToolStripItem, bool>();
        /// <summary>The ToolStrip item for a link (inMenu: within a drop-down).</summary>
        internal virtual ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            ToolStripItem t = inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            t.Click += (s, e) => DoClick(link);
            return t;
        }
        internal ToolStripItem MakeView(BarItemLink link, bool inMenu)
        {
            var t = CreateView(link, inMenu);
            t.Tag = link;
            t.Name = Name;
            link.view = t;
            foreach (var old in views.Keys.Where(v => v.IsDisposed || (v.Owner == null && v.OwnerItem == null)).ToList()) views.Remove(old);
            views[t] = inMenu;
            ApplyView(t, link, inMenu);
            return t;
        }
        internal virtual void ApplyView(ToolStripItem t, BarItemLink link, bool inMenu)
        {
            var text = link?.UserCaptionOrNull ?? Caption;
            var img = ImageOptions.Image ?? (ImageOptions.SvgImage != null ? ImageOptions.SvgImage.Render() : null);
            if (IsBlank(img)) img = null; // a glyph with nothing to show (a blank placeholder): the caption shows instead
            t.Text = text;
            t.ToolTipText = Hint != "" ? Hint : (SuperTip?.ToString() ?? "");
            t.Enabled = Enabled;
            t.Visible = Visibility != BarItemVisibility.Never && (link?.Visible ?? true);
            t.Image = img;
            var ps = link != null && link.UserPaintStyle.HasValue ? link.UserPaintStyle.Value : PaintStyle;
            if (inMenu) t.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
            else t.DisplayStyle = img == null || ps == BarItemPaintStyle.Caption ? ToolStripItemDisplayStyle.Text : ps == BarItemPaintStyle.CaptionGlyph ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Image;
            if (t is ToolStripMenuItem mi && ItemShortcut.IsExist) { try { mi.ShortcutKeys = ItemShortcut.Key; } catch (Exception) { } }
            t.Alignment = Alignment == BarItemLinkAlignment.Right ? ToolStripItemAlignment.Right : ToolStripItemAlignment.Left;
        }
        static readonly System.Runtime.CompilerServices.ConditionalWeakTable<Image, object> blank = new System.Runtime.CompilerServices.ConditionalWeakTable<Image, object>();
        static bool IsBlank(Image img) => img is Bitmap b && (bool)blank.GetValue(b, x => Enumerable.Range(0, b.Width * b.Height).All(i => b.GetPixel(i % b.Width, i / b.Width).A == 0));
        protected void UpdateViews()
        {
            foreach (var kv in views.ToArray())
                if (!kv.Key.IsDisposed) ApplyView(kv.Key, kv.Key.Tag as BarItemLink, kv.Value);
        }
        protected override void Dispose(bool disposing) { if (disposing) foreach (var l in links.ToArray()) l.Remove(); base.Dispose(disposing); }
        public override string ToString() => Caption;
    }
    public partial class BarItemAppearances { public AppearanceObject Normal { get; } = new AppearanceObject(); }

    public partial class BarBaseButtonItem : BarItem
    {
        bool down;
        public BarBaseButtonItem() { }
        public BarBaseButtonItem(BarManager manager, string caption) : base(manager, caption) { }
        public int GroupIndex { get; set; }
        public virtual bool Down { get => down; set { down = value; UpdateViews(); } }
        public BarButtonStyle ButtonStyle { get; set; }
        internal override void ApplyView(ToolStripItem t, BarItemLink link, bool inMenu)
        {
            base.ApplyView(t, link, inMenu);
            if (t is ToolStripButton b) b.Checked = down;
            if (t is ToolStripMenuItem m) m.Checked = down;
        }
    }

    public partial class BarButtonItem : BarBaseButtonItem
    {
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) : base(manager, caption) { }
        public SuperToolTip DropDownSuperTip { get; set; }
        public bool ActAsDropDown { get; set; }
        internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            if (ButtonStyle == BarButtonStyle.Check)
            {
                ToolStripItem c = inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
                // The pressed state toggles here, and a pressed button with a nonzero GroupIndex
                // stays down when clicked again. Other buttons with the same GroupIndex are never
                // released, unlike DevExpress, where pressing one button of a group releases the
                // rest.
                c.Click += (s, e) => { if (!(GroupIndex != 0 && Down)) Down = !Down; DoClick(link); };
                return c;
            }
            return base.CreateView(link, inMenu);
        }
    }

    public partial class BarCheckItem : BarBaseButtonItem
    {
        public BarCheckItem() { }
        public bool Checked { get => Down; set { if (Down == value) return; Down = value; CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null)); BindableCheckedChanged?.Invoke(this, EventArgs.Empty); } }
        public bool BindableChecked { get => Checked; set => Checked = value; }
        public CheckBoxVisibility CheckBoxVisibility { get; set; }
        public event ItemClickEventHandler CheckedChanged;
        internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            ToolStripItem c = inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            c.Click += (s, e) => { Checked = !Checked; DoClick(link); };
            return c;
        }
    }

    public partial class BarStaticItem : BarItem
    {
        public BarStaticItem() { }
        public BarStaticItemSize AutoSize { get; set; } = BarStaticItemSize.Content;
        public StringAlignment TextAlignment { get; set; }
        public int LeftIndent { get; set; }
        public int RightIndent { get; set; }
        internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            var l = new ToolStripStatusLabel { Spring = AutoSize == BarStaticItemSize.Spring, TextAlign = TextAlignment == StringAlignment.Center ? ContentAlignment.MiddleCenter : TextAlignment == StringAlignment.Far ? ContentAlignment.MiddleRight : ContentAlignment.MiddleLeft };
            l.Click += (s, e) => DoClick(link);
            return l;
        }
        internal override void ApplyView(ToolStripItem t, BarItemLink link, bool inMenu) { base.ApplyView(t, link, inMenu); t.DisplayStyle = t.Image != null ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Text; }
    }

    /// <summary>An edit in a bar: hosts an editor made from the Edit repository item; EditValue goes both ways.</summary>
    public partial class BarEditItem : BarItem
    {
        object editValue;
        public BarEditItem() { }
        public XtraEditors.Repository.RepositoryItem Edit { get; set; }
        public int EditWidth { get; set; } = 100;
        public int EditHeight { get; set; } = -1;
        public object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) return;
                editValue = value;
                foreach (var v in views.Keys) if (v is ToolStripControlHost h && h.Control is XtraEditors.BaseEdit be && !Equals(be.EditValue, value)) be.EditValue = value;
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        /// <summary>
        /// ShownEditor is never raised in this stub, because the editor is always hosted.
        /// DevExpress raises it each time the in-place editor is activated.
        /// </summary>
        public event EventHandler EditValueChanged, ShownEditor;
        internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            var edit = Edit != null ? Edit.CreateEditor() : new XtraEditors.TextEdit();
            edit.Width = EditWidth;
            edit.EditValue = editValue;
            edit.EditValueChanged += (s, e) => EditValue = edit.EditValue;
            return new ToolStripControlHost(edit) { AutoSize = false, Width = EditWidth + 4 };
        }
        internal override void ApplyView(ToolStripItem t, BarItemLink link, bool inMenu) { t.Enabled = Enabled; t.Visible = Visibility != BarItemVisibility.Never; t.ToolTipText = Hint; }
    }

    /// <summary>Items whose links open as a drop-down (rebuilt each time it opens, after GetItemData/Popup).</summary>
    public partial class BarCustomContainerItem : BarItem, BarLinksHolder
    {
        public BarCustomContainerItem() { ItemLinks = new BarItemLinkCollection(this); LinksPersistInfo = new LinksInfo(ItemLinks); }
        public BarItemLinkCollection ItemLinks { get; }
        public LinksInfo LinksPersistInfo { get; }
        public event EventHandler GetItemData, Popup;
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        protected virtual void OnGetItemData() => GetItemData?.Invoke(this, EventArgs.Empty);
        internal void RaiseOpening() { OnGetItemData(); Popup?.Invoke(this, EventArgs.Empty); }
        internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            ToolStripDropDownItem d = inMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            BarLinksHolderHelper.Fill(d.DropDownItems, ItemLinks);
            if (d.DropDownItems.Count == 0) d.DropDownItems.Add(new ToolStripMenuItem("") { Enabled = false });
            d.DropDownOpening += (s, e) => { RaiseOpening(); d.DropDownItems.Clear(); BarLinksHolderHelper.Fill(d.DropDownItems, ItemLinks); if (d.DropDownItems.Count == 0) d.DropDownItems.Add(new ToolStripMenuItem("") { Enabled = false }); };
            return d;
        }
        void BarLinksHolder.OnLinksChanged() { }
    }
    public partial class BarSubItem : BarCustomContainerItem
    {
        public BarSubItem() { }
        public BarSubItem(BarManager manager, string caption) { Manager = manager; Caption = caption; }
    }
    public partial class BarLinkContainerItem : BarCustomContainerItem
    {
        /// <summary>Its links stand in place of the item.</summary>
        internal IEnumerable<BarItemLink> Expand() => ItemLinks.Cast<BarItemLink>();
    }

    public interface BarLinksHolder { void OnLinksChanged(); }
    internal static partial class BarLinksHolderHelper
    {
        /// <summary>Adds the views of links (separators for BeginGroup; container items expanded).</summary>
        internal static void Fill(ToolStripItemCollection target, BarItemLinkCollection links)
        {
            foreach (BarItemLink l in links)
            {
                if (l.Item == null) continue;
                if (l.Item is BarLinkContainerItem lc) { Fill(target, lc.ItemLinks); continue; }
                if (l.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                target.Add(l.Item.MakeView(l, true));
            }
        }
    }

    /// <summary>A link: one place where an item is shown.</summary>
    public partial class BarItemLink
    {
        internal ToolStripItem view;
        internal string userCaption;
        internal BarItemPaintStyle? UserPaintStyle;
        public BarItemLink() { }
        internal BarItemLink(BarItem item) { Item = item; }
        public BarItem Item { get; internal set; }
        public BarItemLinkCollection Collection { get; internal set; }
        public BarManager Manager => Item?.Manager;
        bool beginGroup, visible = true;
        public bool BeginGroup { get => beginGroup; set { beginGroup = value; Collection?.Changed(); } }
        public bool Visible { get => visible; set { visible = value; if (view != null) view.Visible = value && Item.Visibility != BarItemVisibility.Never; } }
        public string Caption { get => userCaption ?? Item?.Caption ?? ""; set { userCaption = value; if (view != null) view.Text = value; } }
        internal string UserCaptionOrNull => userCaption;
        public string UserCaption { get => userCaption ?? ""; set => Caption = value; }
        public BarItemPaintStyle PaintStyle { get => UserPaintStyle ?? Item?.PaintStyle ?? BarItemPaintStyle.Standard; set => UserPaintStyle = value; }
        public BarItemLinkAlignment Alignment => Item?.Alignment ?? BarItemLinkAlignment.Default;
        public int Width { get; set; }
        public string KeyTip { get; set; } = "";
        Control BarControl => view?.Owner;
        public Rectangle Bounds => view?.Bounds ?? Rectangle.Empty;
        public bool Enabled => Item?.Enabled ?? false;
        public void Focus() => view?.Select();
        public void Remove() { Collection?.Remove(this); }
        public void ShowPopup() { (view as ToolStripDropDownItem)?.ShowDropDown(); }
    }
    public partial class BarInListItemLink : BarItemLink { public BarInListItemLink() { } internal BarInListItemLink(BarItem item) : base(item) { } }

    public partial class BarItemLinkCollection : CollectionBase, IEnumerable<BarItemLink>
    {
        IEnumerator<BarItemLink> IEnumerable<BarItemLink>.GetEnumerator() => InnerList.Cast<BarItemLink>().GetEnumerator();
        public BarItemLinkCollection(BarLinksHolder owner) { Owner = owner; }
        public BarLinksHolder Owner { get; }
        internal void Changed() => Owner?.OnLinksChanged();
        public BarItemLink this[int index] => (BarItemLink)List[index];
        public BarItemLink Add(BarItem item) => Insert(Count, item, false);
        public BarItemLink Add(BarItem item, bool beginGroup) => Insert(Count, item, beginGroup);
        public BarItemLink Add(BarItem item, LinkPersistInfo info) { var l = Add(item, info?.BeginGroup ?? false); if (info != null) { l.Visible = info.Visible; if (!string.IsNullOrEmpty(info.UserCaption)) l.userCaption = info.UserCaption; } return l; }
        public BarItemLink Insert(BarItemLink beforeLink, BarItem item) => Insert(beforeLink == null ? Count : Math.Max(0, IndexOf(beforeLink)), item, false);
        public BarItemLink Insert(int index, BarItem item) => Insert(index, item, false);
        internal BarItemLink Insert(int index, BarItem item, bool beginGroup)
        {
            var link = item is BarButtonItem && Owner is BarCustomContainerItem && skinList ? new BarInListItemLink(item) : new BarItemLink(item);
            link.Collection = this;
            link.BeginGroup = beginGroup;
            item.links.Add(link);
            if (item.Manager == null) item.SetManagerQuiet(FindManager());
            List.Insert(Math.Min(index, Count), link);
            Changed();
            return link;
        }
        internal bool skinList;
        BarManager FindManager() => Owner is Bar b ? b.Manager : Owner is BarItem bi ? bi.Manager : null;
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(BarItemLink link) { if (!List.Contains(link)) return; List.Remove(link); link.Item?.links.Remove(link); link.Collection = null; Changed(); }
        public int IndexOf(BarItemLink link) => List.IndexOf(link);
        public bool Contains(BarItemLink link) => List.Contains(link);
        public bool Contains(BarItem item) => InnerList.Cast<BarItemLink>().Any(l => l.Item == item);
        protected override void OnClear() { foreach (BarItemLink l in List) l.Item?.links.Remove(l); }
        protected override void OnClearComplete() => Changed();
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }
    public partial class BarItemLinkReadOnlyCollection : List<BarItemLink> { public BarItemLinkReadOnlyCollection(IEnumerable<BarItemLink> l) : base(l) { } }

    /// <summary>Designer link list: adding a LinkPersistInfo adds a link.</summary>
    public partial class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) : this(item) { BeginGroup = beginGroup; }
        /// <summary>
        /// Of this constructor's arguments, only the item, caption, begin-group flag, visibility,
        /// paint style, key tip and user-defines flags are kept. mostRecentlyUsed, userWidth,
        /// userGlyph and dropDownKeyTip are dropped, whereas DevExpress stores them on the link.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefines, BarItem item, string userCaption, bool beginGroup, bool visible, bool mostRecentlyUsed, int userWidth, Image userGlyph, BarItemPaintStyle userPaintStyle, string keyTip, string dropDownKeyTip)
            : this(item, beginGroup) { UserDefine = userDefines; UserCaption = userCaption; Visible = visible; UserPaintStyle = userPaintStyle; KeyTip = keyTip; }
        public BarItem Item { get; set; }
        public bool BeginGroup { get; set; }
        public bool Visible { get; set; } = true;
        public string UserCaption { get; set; } = "";
        public BarItemPaintStyle UserPaintStyle { get; set; }
        public BarLinkUserDefines UserDefine { get; set; }
        public string KeyTip { get; set; } = "";
    }
    public partial class LinksInfo : CollectionBase
    {
        readonly BarItemLinkCollection links;
        public LinksInfo(BarItemLinkCollection links) { this.links = links; }
        public int Add(LinkPersistInfo info) { if (info?.Item != null) { var l = links.Add(info.Item, info); if ((info.UserDefine & BarLinkUserDefines.PaintStyle) != 0) l.UserPaintStyle = info.UserPaintStyle; } return List.Add(info); }
        public void AddRange(LinkPersistInfo[] infos) { foreach (var i in infos) Add(i); }
        public LinkPersistInfo this[int index] => (LinkPersistInfo)List[index];
    }

    public partial class BarOptions
    {
        public bool AllowQuickCustomization { get; set; } = true;
        public bool DrawBorder { get; set; } = true;
        public bool DrawDragBorder { get; set; } = true;
        public bool UseWholeRow { get; set; }
        public bool MultiLine { get; set; }
        public bool DisableClose { get; set; }
        public bool DisableCustomization { get; set; }
        public bool Hidden { get; set; }
    }

    /// <summary>A toolbar: its links shown as a ToolStrip in the BarDockControl of its DockStyle.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class Bar : Component, BarLinksHolder
    {
        BarManager manager;
        internal CustomBarControl barControl;
        bool visible = true;
        public Bar() { ItemLinks = new BarItemLinkCollection(this); LinksPersistInfo = new LinksInfo(ItemLinks); }
        public Bar(BarManager manager) : this() { Manager = manager; }
        public Bar(BarManager manager, string name) : this(manager) { BarName = name; Text = name; }
        public BarManager Manager { get => manager; set { if (ReferenceEquals(manager, value)) return; manager = value; if (value != null && !value.Bars.Contains(this)) value.Bars.Add(this); } }
        internal void SetManager(BarManager m) => manager = m;
        public string BarName { get; set; } = "";
        public string Text { get; set; } = "";
        public BarDockStyle DockStyle { get; set; } = BarDockStyle.Top;
        public BarCanDockStyle CanDockStyle { get; set; } = BarCanDockStyle.All;
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public int Offset { get; set; }
        public bool Visible { get => visible; set { visible = value; if (barControl != null) barControl.Visible = value; } }
        public DefaultBoolean AutoUpdateMergedBars { get; set; }
        public DefaultBoolean HideWhenMerging { get; set; }
        public int BarItemVertIndent { get; set; } = -1;
        public BarOptions OptionsBar { get; } = new BarOptions();
        public BarItemLinkCollection ItemLinks { get; }
        public LinksInfo LinksPersistInfo { get; }
        public bool IsMainMenu => manager?.MainMenu == this;
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public void Reset() { }
        void BarLinksHolder.OnLinksChanged() => manager?.Rebuild();
        /// <summary>Rebuilds the ToolStrip and places it into the dock control.</summary>
        internal void Render(BarDockControl dock)
        {
            if (barControl == null) { barControl = new CustomBarControl(this); }
            barControl.Items.Clear();
            BarLinksHolderHelper.FillBar(barControl.Items, ItemLinks, IsMainMenu);
            barControl.Visible = visible;
            if (dock != null && barControl.Parent != dock) { barControl.Parent?.Controls.Remove(barControl); dock.Controls.Add(barControl); }
            dock?.PerformLayout();
        }
        public override string ToString() => Text != "" ? Text : BarName;
    }

    internal static partial class BarLinksHolderHelper
    {
        internal static void FillBar(ToolStripItemCollection target, BarItemLinkCollection links, bool mainMenu)
        {
            foreach (BarItemLink l in links)
            {
                if (l.Item == null) continue;
                if (l.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                target.Add(l.Item.MakeView(l, mainMenu && !(l.Item is BarCheckItem))); // a check item shows its state as a button: a top-level menu item draws no check
            }
        }
    }

    /// <summary>The strip of docked bars at one form edge.</summary>
    [ToolboxItem(false)]
    public partial class BarDockControl : Control
    {
        BarManager manager;
        public BarDockControl() { TabStop = false; }
        public BarManager Manager { get => manager; set { manager = value; if (value != null && !value.DockControls.Contains(this)) value.DockControls.Add(this); } }
        public BarDockStyle DockStyle => Dock == System.Windows.Forms.DockStyle.Bottom ? BarDockStyle.Bottom : Dock == System.Windows.Forms.DockStyle.Left ? BarDockStyle.Left : Dock == System.Windows.Forms.DockStyle.Right ? BarDockStyle.Right : BarDockStyle.Top;
        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            bool vertical = Dock == System.Windows.Forms.DockStyle.Left || Dock == System.Windows.Forms.DockStyle.Right;
            int pos = 0;
            foreach (Control c in Controls)
            {
                if (!c.Visible) continue;
                var pref = c is CustomBarControl bc && !vertical ? bc.Fit(Width) : c.GetPreferredSize(Size.Empty);
                if (vertical) { c.SetBounds(pos, 0, pref.Width, Height); pos += pref.Width; }
                else { c.SetBounds(0, pos, Width, pref.Height); pos += pref.Height; }
            }
            if (vertical) { if (Width != pos) Width = pos; } else if (Height != pos) Height = pos;
        }
        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); PerformLayout(); }
    }
    public partial class StandaloneBarDockControl : BarDockControl { }

    public partial class BarManagerOptionsLayout { public bool AllowAddNewItems { get; set; } = true; }
    public partial class BarManagerOptions { public bool ShowFullMenusAfterDelay { get; set; } }

    public partial class Bars : CollectionBase
    {
        public Bars(BarManager manager) { Manager = manager; }
        public BarManager Manager { get; }
        public Bar this[int index] => (Bar)List[index];
        public Bar this[string barName] => InnerList.Cast<Bar>().FirstOrDefault(b => b.BarName == barName);
        public int Add(Bar bar) { bar.SetManager(Manager); var i = List.Contains(bar) ? List.IndexOf(bar) : List.Add(bar); Manager.Rebuild(); return i; }
        public Bar Add(string name) { var b = new Bar(null, name); Add(b); return b; }
        public void AddRange(Bar[] bars) { foreach (var b in bars) { b.SetManager(Manager); if (!List.Contains(b)) List.Add(b); } Manager.Rebuild(); }
        public void Remove(Bar bar) { List.Remove(bar); Manager.Rebuild(); }
        public bool Contains(Bar bar) => List.Contains(bar);
    }
    public partial class BarManagerItemsCollection : CollectionBase, IEnumerable<BarItem>
    {
        public BarManagerItemsCollection(BarManager manager) { Manager = manager; }
        public BarManager Manager { get; }
        public BarItem this[int index] => (BarItem)List[index];
        public BarItem this[string name] => InnerList.Cast<BarItem>().FirstOrDefault(i => i.Name == name);
        public int Add(BarItem item) { if (List.Contains(item)) return List.IndexOf(item); var i = List.Add(item); if (item.Id < 0) item.Id = Manager.GetNewItemId(); item.SetManagerQuiet(Manager); return i; }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        /// <summary>Removing an item also removes all its links.</summary>
        public void Remove(BarItem item) { if (item == null) return; foreach (var l in item.links.ToArray()) l.Remove(); List.Remove(item); Manager.Rebuild(); }
        public bool Contains(BarItem item) => List.Contains(item);
        public int IndexOf(BarItem item) => List.IndexOf(item);
        IEnumerator<BarItem> IEnumerable<BarItem>.GetEnumerator() => InnerList.Cast<BarItem>().GetEnumerator();
    }
    public partial class BarDockControls : CollectionBase
    {
        public BarDockControls(BarManager manager) { Manager = manager; }
        public BarManager Manager { get; }
        public BarDockControl this[int index] => (BarDockControl)List[index];
        public BarDockControl this[BarDockStyle dock] => InnerList.Cast<BarDockControl>().FirstOrDefault(d => d.DockStyle == dock);
        public int Add(BarDockControl dock) { if (List.Contains(dock)) return List.IndexOf(dock); var i = List.Add(dock); if (dock.Manager != Manager) dock.Manager = Manager; return i; }
        public bool Contains(BarDockControl dock) => List.Contains(dock);
    }

    /// <summary>Owns bars and items; shows the bars in the form's BarDockControls.</summary>
    public partial class BarManager : Component, ISupportInitialize
    {
        Control form;
        int initCount, updateCount, nextId;
        bool loaded;
        public BarManager() { Items = new BarManagerItemsCollection(this); Bars = new Bars(this); DockControls = new BarDockControls(this); }
        public BarManager(IContainer container) : this() { container?.Add(this); }
        public Control Form
        {
            get => form;
            set
            {
                if (ReferenceEquals(form, value)) return;
                form = value;
                if (form != null) { form.HandleCreated += (s, e) => RaiseLoad(); if (form.IsHandleCreated) RaiseLoad(); }
                Rebuild();
            }
        }
        void RaiseLoad() { if (loaded) return; loaded = true; Rebuild(); Load?.Invoke(this, EventArgs.Empty); }
        public Bars Bars { get; }
        public BarManagerItemsCollection Items { get; }
        public BarDockControls DockControls { get; }
        Bar mainMenu, statusBar;
        public Bar MainMenu { get => mainMenu; set { mainMenu = value; Rebuild(); } }
        public Bar StatusBar { get => statusBar; set { statusBar = value; Rebuild(); } }
        public int MaxItemId { get => nextId; set => nextId = Math.Max(nextId, value); }
        internal int GetNewItemId() => nextId++;
        /// <summary>
        /// No Allow flag here is read anywhere in this stub, and it has no customization window or
        /// toolbars popup, so ShowToolbarsContextMenu is never raised. In DevExpress these flags
        /// control runtime customization, and the event fires before the toolbars context menu is
        /// shown.
        /// </summary>
        public bool AllowCustomization { get; set; } = true;
        public bool AllowMoveBarOnToolbar { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool AllowShowToolbarsPopup { get; set; } = true;
        public bool CloseButtonAffectAllTabs { get; set; } = true;
        public object Images { get; set; }
        public XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new XtraEditors.Repository.RepositoryItemCollection();
        public BarManagerOptionsLayout OptionsLayout { get; } = new BarManagerOptionsLayout();
        public BarManagerOptions Options { get; } = new BarManagerOptions();
        public bool IsLoading => initCount > 0;
        public BarSelectionInfo SelectionInfo => selectionInfo ?? (selectionInfo = CreateSelectionInfo());
        BarSelectionInfo selectionInfo;
        protected virtual BarSelectionInfo CreateSelectionInfo() => new BarSelectionInfo(this);
        public event ItemClickEventHandler ItemClick;
        public event EventHandler Load;
        public event ShowToolbarsContextMenuEventHandler ShowToolbarsContextMenu;
        internal void OnItemClick(ItemClickEventArgs e) => RaiseItemClick(e);
        protected virtual void RaiseItemClick(ItemClickEventArgs e) => ItemClick?.Invoke(this, e);
        public void BeginUpdate() => updateCount++;
        public void EndUpdate() { if (--updateCount <= 0) { updateCount = 0; Rebuild(); } }
        public void BeginInit() => initCount++;
        public void EndInit() { if (--initCount <= 0) { initCount = 0; Rebuild(); } }
        public void ForceInitialize() => Rebuild();
        public void ForceLinkCreate() => Rebuild();
        /// <summary>Places each bar's ToolStrip into the dock control of its DockStyle (creating one on the form if needed).</summary>
        internal void Rebuild()
        {
            if (initCount > 0 || updateCount > 0 || form == null) return;
            foreach (Bar b in Bars)
            {
                var ds = b.DockStyle == BarDockStyle.None || b.DockStyle == BarDockStyle.Standalone ? BarDockStyle.Top : b.DockStyle;
                var dock = DockControls[ds];
                if (dock == null)
                {
                    dock = new BarDockControl { Dock = ds == BarDockStyle.Bottom ? DockStyle.Bottom : ds == BarDockStyle.Left ? DockStyle.Left : ds == BarDockStyle.Right ? DockStyle.Right : DockStyle.Top };
                    dock.Manager = this;
                    form.Controls.Add(dock);
                }
                b.Render(dock);
            }
        }
        // layout persistence: bars' visibility, dock style and row/column
        public virtual void SaveLayoutToXml(string xmlFile) => SaveLayoutToXElement().Save(xmlFile);
        public virtual void SaveLayoutToStream(Stream stream) => SaveLayoutToXElement().Save(stream);
        public virtual void RestoreLayoutFromXml(string xmlFile) { if (File.Exists(xmlFile)) RestoreLayoutFromXElement(XElement.Load(xmlFile)); }
        public virtual void RestoreLayoutFromStream(Stream stream) { try { RestoreLayoutFromXElement(XElement.Load(stream)); } catch (System.Xml.XmlException) { } }
        /// <summary>
        /// The saved layout holds only each bar's name, visibility, dock style, row and column.
        /// DevExpress writes its own, much fuller layout format, so files from either one are not
        /// read by the other. Restoring matches bars by BarName and skips names that no longer
        /// exist. A file that is missing, or a stream that is not XML, leaves the layout as it was.
        /// </summary>
        XElement SaveLayoutToXElement() => new XElement("BarManager", Bars.Cast<Bar>().Select(b => new XElement("Bar", new XAttribute("Name", b.BarName), new XAttribute("Visible", b.Visible), new XAttribute("DockStyle", b.DockStyle), new XAttribute("DockRow", b.DockRow), new XAttribute("DockCol", b.DockCol))));
        void RestoreLayoutFromXElement(XElement x)
        {
            foreach (var e in x.Elements("Bar"))
            {
                var b = Bars[(string)e.Attribute("Name")];
                if (b == null) continue;
                b.Visible = (bool)e.Attribute("Visible");
                b.DockStyle = (BarDockStyle)Enum.Parse(typeof(BarDockStyle), (string)e.Attribute("DockStyle"));
                b.DockRow = (int)e.Attribute("DockRow"); b.DockCol = (int)e.Attribute("DockCol");
            }
            Rebuild();
        }
    }

    /// <summary>A panel shown as a drop-down (its child controls).</summary>
    public partial class PopupControlContainer : Panel, IPopup
    {
        ToolStripDropDown dd;
        public BarManager Manager { get; set; }
        /// <summary>
        /// ShowSizeGrip and ShowCloseButton are never read, so the drop-down has neither a grip nor
        /// a close button, unlike DevExpress, which adds them when set. BorderStyle is ignored as
        /// well.
        /// </summary>
        public bool ShowSizeGrip { get; set; }
        public bool ShowCloseButton { get; set; }
        public new XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public event EventHandler CloseUp;
        public void ShowPopup(Point screenPos)
        {
            dd?.Dispose();
            dd = new ToolStripDropDown { AutoClose = true };
            dd.Closed += (s, e) => CloseUp?.Invoke(this, EventArgs.Empty);
            dd.Items.Add(new ToolStripControlHost(this) { AutoSize = false, Size = Size });
            Visible = true;
            dd.Show(screenPos);
        }
    }

    public partial class BarAndDockingController : Component
    {
        public static BarAndDockingController Default { get; } = new BarAndDockingController();
        public BarManagerPaintStyleCollection PaintStyles { get; } = new BarManagerPaintStyleCollection { new BarManagerPaintStyle("Skin") };
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
    }
    public partial class BarManagerPaintStyleCollection : List<BarManagerPaintStyle> { }
    public partial class BarManagerPaintStyle
    {
        public BarManagerPaintStyle(string name) { Name = name; ItemInfoCollection.Add(new BarItemInfo("BarButtonItem", "Button", -1, typeof(BarButtonItem), typeof(BarItemLink), typeof(BarButtonLinkViewInfo), new BarLinkPainter(), true, false)); }
        public string Name { get; }
        public BarItemInfoCollection ItemInfoCollection { get; } = new BarItemInfoCollection();
    }
    public partial class BarLinkPainter { }
    public partial class BarItemInfo
    {
        public BarItemInfo(string name, string caption, int imageIndex, Type itemType, Type linkType, Type viewInfoType, BarLinkPainter linkPainter, bool designTimeVisible, bool visibleInRibbon)
        { Name = name; Caption = caption; LinkType = linkType; LinkPainter = linkPainter; }
        public string Name { get; } public string Caption { get; } public Type LinkType { get; } public BarLinkPainter LinkPainter { get; }
    }
    public partial class BarItemInfoCollection : List<BarItemInfo>
    {
        public BarItemInfo this[string name] => this.FirstOrDefault(i => i.Name == name);
    }

}

namespace DevExpress.XtraBars.Controls
{
    /// <summary>The ToolStrip that shows one bar: its items at their own size (glyphs unscaled, no margins, in the controls' font),
    /// in a row that wraps into more rows when they don't fit into the width.</summary>
    [ToolboxItem(false)]
    public partial class CustomBarControl : ToolStrip
    {
        public CustomBarControl(Bar bar) { Bar = bar; GripStyle = ToolStripGripStyle.Hidden; Dock = DockStyle.None; AutoSize = false; Stretch = true; CanOverflow = true; Font = Control.DefaultFont; Padding = Padding.Empty; LayoutStyle = ToolStripLayoutStyle.Flow; }
        public Bar Bar { get; }
        protected override void OnItemAdded(ToolStripItemEventArgs e) { base.OnItemAdded(e); e.Item.Margin = Padding.Empty; e.Item.ImageScaling = ToolStripItemImageScaling.None; e.Item.Font = Font; }
        /// <summary>The size the bar needs at that width: as many rows as its items wrap into.</summary>
        internal Size Fit(int width)
        {
            int x = 0, row = 0, h = 0;
            foreach (var s in Items.Cast<ToolStripItem>().Where(i => i.Available).Select(i => i.GetPreferredSize(Size.Empty)))
            {
                if (x > 0 && x + s.Width > width) { h += row; x = row = 0; }
                x += s.Width; row = Math.Max(row, s.Height);
            }
            return new Size(width, h + row);
        }
        /// <summary>Items that change their size (caption, glyph, visibility) change the bar's height too.</summary>
        protected override void OnLayout(LayoutEventArgs e) { base.OnLayout(e); if (Parent is BarDockControl d && Fit(Width).Height != Height) d.PerformLayout(); }
    }
}

namespace DevExpress.XtraBars.ViewInfo
{
    public partial class BarLinkViewInfo { }
    public partial class BarButtonLinkViewInfo : BarLinkViewInfo { }
    public partial class BarSelectionInfo
    {
        public BarSelectionInfo(BarManager manager) { Manager = manager; }
        public BarManager Manager { get; }
        /// <summary>
        /// Does nothing in this stub, so an open PopupControlContainer stays open until its own
        /// ToolStripDropDown closes it. In DevExpress this closes the given popup.
        /// </summary>
        public virtual void ClosePopup(IPopup popup) { }
    }
}

namespace DevExpress.XtraBars.Styles { }
namespace DevExpress.XtraBars.Helpers
{
    /// <summary>Fills a sub menu / gallery with the stand-in's skin names; choosing one sets the default look and feel.</summary>
    public static partial class SkinHelper
    {
        /// <summary>
        /// Each skin name becomes a new BarButtonItem on the given sub-item, and clicking it
        /// applies that skin through UserLookAndFeel.Default. skinList makes later links of these
        /// buttons BarInListItemLinks. A holder that is not a BarCustomContainerItem is ignored
        /// without error.
        /// </summary>
        public static void InitSkinPopupMenu(BarLinksHolder holder)
        {
            var sub = holder as BarCustomContainerItem;
            if (sub == null) return;
            sub.ItemLinks.skinList = true;
            foreach (var s in Skins.SkinManager.Default.Skins)
            {
                var b = new BarButtonItem(sub.Manager, s.SkinName) { Hint = s.SkinName, Tag = s.SkinName };
                b.ItemClick += (o, e) => LookAndFeel.UserLookAndFeel.Default.SetSkinStyle((string)e.Item.Tag);
                sub.ItemLinks.Add(b);
            }
        }
        /// <summary>
        /// useDefaultCustomSkins, useLargeIcons and useGroups are ignored here: all skins go into a
        /// single group named Skins, with no icons. DevExpress groups skins by category and shows
        /// their icons. Clicks apply the skin only through GalleryControl's own click handler.
        /// </summary>
        public static void InitSkinGallery(Ribbon.GalleryControl gallery, bool useDefaultCustomSkins, bool useLargeIcons, bool useGroups)
        {
            var g = new Ribbon.GalleryItemGroup { Caption = "Skins" };
            foreach (var s in Skins.SkinManager.Default.Skins) g.Items.Add(new Ribbon.GalleryItem { Caption = s.SkinName, Hint = s.SkinName, Tag = s.SkinName });
            gallery.Gallery.Groups.Add(g);
        }
    }
    public enum SkinIconsSize { Small, Large }
    public static partial class SkinCollectionHelper { public static Image GetSkinIcon(string skinName, SkinIconsSize size) => new Bitmap(size == SkinIconsSize.Small ? 16 : 32, size == SkinIconsSize.Small ? 16 : 32); }
}

namespace DevExpress.XtraBars.Commands
{
    /// <summary>A bar whose items are the commands of a control (the items are added by the designer).</summary>
    public partial class ControlCommandBasedBar<TControl, TCommandId> : Bar where TCommandId : struct
    {
        public TControl Control { get; set; }
    }
    public partial class ControlCommandBarButtonItem<TControl, TCommandId> : BarButtonItem where TCommandId : struct
    {
        public TControl Control { get; set; }
    }
    public partial class ControlCommandBarCheckItem<TControl, TCommandId> : BarCheckItem where TCommandId : struct
    {
        public TControl Control { get; set; }
    }
    public partial class ControlCommandBarSubItem<TControl, TCommandId> : BarSubItem where TCommandId : struct
    {
        public TControl Control { get; set; }
    }
    public partial class ControlCommandBarEditItem<TControl, TCommandId> : BarEditItem where TCommandId : struct
    {
        public TControl Control { get; set; }
    }
}

namespace DevExpress.XtraBars.Ribbon
{
    [Flags] public enum RibbonItemStyles { Default = 0, Large = 1, SmallWithText = 2, SmallWithoutText = 4 }
    public partial class GalleryItem
    {
        public string Caption { get; set; } = "";
        public string Hint { get; set; } = "";
        public string Description { get; set; } = "";
        public Image Image { get; set; }
        public object Tag { get; set; }
        public object Value { get; set; }
        public bool Checked { get; set; }
        public bool Visible { get; set; } = true;
    }
    public partial class GalleryItemCollection : List<GalleryItem> { public void AddRange(GalleryItem[] items) => base.AddRange(items); }
    public partial class GalleryItemGroup
    {
        public string Caption { get; set; } = "";
        public string Name { get; set; } = "";
        public bool Visible { get; set; } = true;
        public GalleryItemCollection Items { get; } = new GalleryItemCollection();
    }
    public partial class GalleryItemGroupCollection : List<GalleryItemGroup> { public void AddRange(GalleryItemGroup[] groups) => base.AddRange(groups); }
    public partial class BaseGallery
    {
        public GalleryItemGroupCollection Groups { get; } = new GalleryItemGroupCollection();
        public int ColumnCount { get; set; }
        public int RowCount { get; set; }
        public Size ImageSize { get; set; }
        public event GalleryItemClickEventHandler ItemClick;
        internal void RaiseItemClick(GalleryItem item) => ItemClick?.Invoke(this, new GalleryItemClickEventArgs(item));
    }
    public partial class GalleryItemClickEventArgs : EventArgs { public GalleryItemClickEventArgs(GalleryItem item) { Item = item; } public GalleryItem Item { get; } }
    public delegate void GalleryItemClickEventHandler(object sender, GalleryItemClickEventArgs e);
    public partial class GalleryControlGallery : BaseGallery { }
    public partial class InRibbonGallery : BaseGallery { }
    /// <summary>A gallery shown as a list of its items' captions.</summary>
    public partial class GalleryControl : Control
    {
        readonly ListBox list = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        public GalleryControl()
        {
            Controls.Add(list);
            // Any item whose Tag is a string is applied as a skin name after ItemClick is raised,
            // even in galleries that are not skin galleries. DevExpress changes the skin only when
            // the gallery was set up for skins.
            list.Click += (s, e) => { if (list.SelectedItem is GalleryEntry ge) { Gallery.RaiseItemClick(ge.Item); if (ge.Item.Tag is string skin) LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(skin); } };
        }
        public GalleryControlGallery Gallery { get; } = new GalleryControlGallery();
        protected override void OnCreateControl() { base.OnCreateControl(); list.Items.Clear(); foreach (var g in Gallery.Groups) foreach (var i in g.Items) list.Items.Add(new GalleryEntry(i)); }
        sealed class GalleryEntry { public GalleryEntry(GalleryItem i) { Item = i; } public GalleryItem Item; public override string ToString() => Item.Caption; }
    }
    public partial class RibbonGalleryBarItem : BarItem
    {
        public InRibbonGallery Gallery { get; } = new InRibbonGallery();
        internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            var d = inMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            d.DropDownOpening += (s, e) =>
            {
                d.DropDownItems.Clear();
                foreach (var g in Gallery.Groups) foreach (var i in g.Items) { var gi = i; var m = new ToolStripMenuItem(i.Caption, i.Image) { Checked = i.Checked }; m.Click += (o, a) => Gallery.RaiseItemClick(gi); d.DropDownItems.Add(m); }
            };
            d.DropDownItems.Add(new ToolStripMenuItem("") { Enabled = false });
            return d;
        }
    }

    public partial class RibbonPageGroup : Component, BarLinksHolder
    {
        public RibbonPageGroup() { ItemLinks = new BarItemLinkCollection(this); }
        public string Text { get; set; } = "";
        public string Name { get; set; } = "";
        public bool Visible { get; set; } = true;
        public bool AllowTextClipping { get; set; } = true;
        public RibbonPage Page { get; internal set; }
        public RibbonControl Ribbon => Page?.Ribbon;
        public BarItemLinkCollection ItemLinks { get; }
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        void BarLinksHolder.OnLinksChanged() => Page?.Ribbon?.Rebuild();
    }
    public partial class RibbonPageGroupCollection : CollectionBase, IEnumerable<RibbonPageGroup>
    {
        IEnumerator<RibbonPageGroup> IEnumerable<RibbonPageGroup>.GetEnumerator() => InnerList.Cast<RibbonPageGroup>().GetEnumerator();
        readonly RibbonPage page;
        public RibbonPageGroupCollection(RibbonPage page) { this.page = page; }
        public RibbonPageGroup this[int index] => (RibbonPageGroup)List[index];
        public RibbonPageGroup this[string text] => InnerList.Cast<RibbonPageGroup>().FirstOrDefault(g => g.Text == text);
        public int Add(RibbonPageGroup group) { group.Page = page; var i = List.Add(group); page.Ribbon?.Rebuild(); return i; }
        public void AddRange(RibbonPageGroup[] groups) { foreach (var g in groups) Add(g); }
        public void Remove(RibbonPageGroup group) { List.Remove(group); page.Ribbon?.Rebuild(); }
        public bool Contains(RibbonPageGroup group) => List.Contains(group);
    }
    public partial class RibbonPage : Component
    {
        public RibbonPage() { Groups = new RibbonPageGroupCollection(this); }
        public string Text { get; set; } = "";
        public string Name { get; set; } = "";
        public bool Visible { get; set; } = true;
        public RibbonPageGroupCollection Groups { get; }
        public RibbonControl Ribbon { get; internal set; }
        public object Tag { get; set; }
    }
    public partial class RibbonPageCollection : CollectionBase
    {
        readonly RibbonControl ribbon;
        public RibbonPageCollection(RibbonControl ribbon) { this.ribbon = ribbon; }
        public RibbonPage this[int index] => (RibbonPage)List[index];
        public RibbonPage this[string text] => InnerList.Cast<RibbonPage>().FirstOrDefault(p => p.Text == text);
        public int Add(RibbonPage page) { page.Ribbon = ribbon; var i = List.Add(page); ribbon.Rebuild(); return i; }
        public void AddRange(RibbonPage[] pages) { foreach (var p in pages) Add(p); }
        public void Remove(RibbonPage page) { List.Remove(page); ribbon.Rebuild(); }
        public bool Contains(RibbonPage page) => List.Contains(page);
    }
    public partial class RibbonBarManager : BarManager { public RibbonBarManager(RibbonControl ribbon) { Ribbon = ribbon; } public RibbonControl Ribbon { get; } }
    public enum RibbonControlStyle { Default }
    public enum ShowPageHeadersMode { Default, Show }

    /// <summary>Ribbon: one tab per page, each a ToolStrip of its groups' links.</summary>
    public partial class RibbonControl : Control, ISupportInitialize
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        int initCount;
        public RibbonControl()
        {
            Dock = DockStyle.Top; Height = 70;
            Controls.Add(tabs);
            Pages = new RibbonPageCollection(this);
            Manager = new RibbonBarManager(this);
            Items = Manager.Items;
        }
        public RibbonPageCollection Pages { get; }
        public RibbonBarManager Manager { get; }
        public BarManagerItemsCollection Items { get; }
        public int MaxItemId { get; set; }
        public RibbonControlStyle RibbonStyle { get; set; }
        public ShowPageHeadersMode ShowPageHeadersMode { get; set; }
        public DefaultBoolean ShowApplicationButton { get; set; }
        public bool ShowToolbarCustomizeItem { get; set; } = true;
        public bool Minimized { get; set; }
        public event ItemClickEventHandler ItemClick { add => Manager.ItemClick += value; remove => Manager.ItemClick -= value; }
        public void BeginInit() => initCount++;
        public void EndInit() { if (--initCount <= 0) { initCount = 0; Rebuild(); } }
        /// <summary>
        /// Categories in PageCategories are never shown: only the pages in Pages become tabs, and
        /// Minimized, the quick access toolbar and the application button are ignored. DevExpress
        /// draws all of these. Every rebuild creates new tab pages and strips and makes new views
        /// for every link.
        /// </summary>
        internal void Rebuild()
        {
            if (initCount > 0) return;
            tabs.TabPages.Clear();
            foreach (RibbonPage p in Pages)
            {
                if (!p.Visible) continue;
                var tp = new TabPage(p.Text);
                var strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden };
                foreach (RibbonPageGroup g in p.Groups)
                {
                    if (!g.Visible) continue;
                    if (strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                    Controls_Fill(strip.Items, g.ItemLinks);
                }
                tp.Controls.Add(strip);
                tabs.TabPages.Add(tp);
            }
        }
        static void Controls_Fill(ToolStripItemCollection items, BarItemLinkCollection links) { foreach (BarItemLink l in links) { if (l.BeginGroup && items.Count > 0) items.Add(new ToolStripSeparator()); items.Add(l.Item.MakeView(l, false)); } }
        public void SaveLayoutToXml(string xmlFile) => Manager.SaveLayoutToXml(xmlFile);
        public void RestoreLayoutFromXml(string xmlFile) => Manager.RestoreLayoutFromXml(xmlFile);
        public void SaveLayoutToStream(Stream s) => Manager.SaveLayoutToStream(s);
        public void RestoreLayoutFromStream(Stream s) => Manager.RestoreLayoutFromStream(s);
    }
    public partial class RibbonStatusBar : Control { public RibbonControl Ribbon { get; set; } public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection(null); }
}

namespace DevExpress.XtraBars.Ribbon.Gallery { }

namespace DevExpress.XtraBars.Docking
{
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }
    public partial class ControlContainer : Panel { }
    /// <summary>A docked panel (a Panel with a caption).</summary>
    public partial class DockPanel : Panel
    {
        public DockPanel() { ControlContainer = new ControlContainer { Dock = DockStyle.Fill }; Controls.Add(ControlContainer); }
        public ControlContainer ControlContainer { get; }
        public DockManager DockManager { get; internal set; }
        /// <summary>
        /// Float maps to DockStyle.None, so a floating panel stays inside its parent without its
        /// own window, unlike DevExpress, which moves it to a floating form. OriginalSize is kept
        /// but never applied.
        /// </summary>
        public new DockingStyle Dock { get => dockStyle; set { dockStyle = value; base.Dock = value == DockingStyle.Fill ? DockStyle.Fill : value == DockingStyle.Top ? DockStyle.Top : value == DockingStyle.Bottom ? DockStyle.Bottom : value == DockingStyle.Left ? DockStyle.Left : value == DockingStyle.Right ? DockStyle.Right : DockStyle.None; } }
        DockingStyle dockStyle;
        public Size OriginalSize { get; set; }
        public Guid ID { get; set; } = Guid.NewGuid();
        public DockPanelOptions Options { get; } = new DockPanelOptions();
        public DockVisibility Visibility { get => Visible ? DockVisibility.Visible : DockVisibility.Hidden; set => Visible = value != DockVisibility.Hidden; }
        public ImageOptionsBase ImageOptions { get; } = new ImageOptionsBase();
    }
    public enum DockVisibility { Visible, Hidden }
    public partial class DockPanelOptions { public bool ShowCloseButton { get; set; } = true; }
    public partial class DockPanelCollection : List<DockPanel> { public DockPanel this[string name] => this.FirstOrDefault(p => p.Name == name); }
    public partial class DockingEventArgs : EventArgs { public DockingEventArgs(DockPanel panel) { Panel = panel; } public DockPanel Panel { get; } }
    public partial class EndDockingEventArgs : DockingEventArgs { public EndDockingEventArgs(DockPanel panel) : base(panel) { } }
    public delegate void EndDockingEventHandler(object sender, EndDockingEventArgs e);
    public partial class PopupMenuShowingEventArgs : EventArgs { public PopupMenuShowingEventArgs(Utils.Menu.DXPopupMenu menu) { Menu = menu; } public Utils.Menu.DXPopupMenu Menu { get; set; } public bool Allow { get; set; } = true; public Point Point { get; set; } }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
    public partial class EndSizingEventArgs : DockingEventArgs { public EndSizingEventArgs(DockPanel panel) : base(panel) { } }
    public delegate void EndSizingEventHandler(object sender, EndSizingEventArgs e);
    /// <summary>Owns the dock panels of a form; their sizes and visibility are saved as layout.</summary>
    public partial class DockManager : Component, ISupportInitialize
    {
        public DockManager(IContainer container) { container?.Add(this); }
        public ContainerControl Form { get; set; }
        public DockPanelCollection Panels { get; } = new DockPanelCollection();
        public DockPanelCollection RootPanels => Panels;
        public System.Collections.Specialized.StringCollection TopZIndexControls { get; } = new System.Collections.Specialized.StringCollection();
        /// <summary>
        /// None of these three events is ever raised in this stub, because panels cannot be
        /// dragged, docked or resized by the user. DevExpress raises them after the user docks or
        /// resizes a panel or opens a panel menu.
        /// </summary>
        public event EndDockingEventHandler EndDocking;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event EndSizingEventHandler EndSizing;
        /// <summary>
        /// All four do nothing, so every change to Panels takes effect at once. Panels are never
        /// placed on Form either: callers must add each DockPanel to the form's controls
        /// themselves.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void SaveLayoutToXml(string xmlFile) => Layout().Save(xmlFile);
        public void SaveLayoutToStream(Stream s) => Layout().Save(s);
        public void RestoreLayoutFromXml(string xmlFile) { if (File.Exists(xmlFile)) Restore(XElement.Load(xmlFile)); }
        public void RestoreLayoutFromStream(Stream s) { try { Restore(XElement.Load(s)); } catch (System.Xml.XmlException) { } }
        /// <summary>
        /// Only each panel's name, visibility, width and height are saved. DevExpress also saves
        /// dock style, parent, tab order and floating state, in its own format. Restoring matches
        /// panels by Name and skips unknown names.
        /// </summary>
        XElement Layout() => new XElement("DockManager", Panels.Select(p => new XElement("Panel", new XAttribute("Name", p.Name ?? ""), new XAttribute("Visible", p.Visible), new XAttribute("Width", p.Width), new XAttribute("Height", p.Height))));
        void Restore(XElement x) { foreach (var e in x.Elements("Panel")) { var p = Panels[(string)e.Attribute("Name")]; if (p == null) continue; p.Visible = (bool)e.Attribute("Visible"); p.Size = new Size((int)e.Attribute("Width"), (int)e.Attribute("Height")); } }
    }
}

namespace DevExpress.XtraBars.Docking2010
{
    /// <summary>Owns the document view of an MDI form (documents are the MDI children here).</summary>
    public partial class DocumentManager : Component, ISupportInitialize
    {
        /// <summary>
        /// No document tabs are shown and ViewChanged is never raised. Documents stays empty unless
        /// callers fill it, whereas DevExpress builds a document for each MDI child form of
        /// ContainerControl.
        /// </summary>
        public DocumentManager() { }
        public ContainerControl ContainerControl { get; set; }
        public Views.BaseView View { get; set; } = new Views.Tabbed.TabbedView();
        public Docking.DockManager DockManager { get; set; }
        public BarManager MenuManager { get; set; }
        public event Views.ViewEventHandler ViewChanged;
        public void BeginInit() { }
        public void EndInit() { }
        public void SaveLayoutToXml(string xmlFile) => View?.SaveLayoutToXml(xmlFile);
        public void RestoreLayoutFromXml(string xmlFile) => View?.RestoreLayoutFromXml(xmlFile);
        public void SaveLayoutToStream(Stream s) => View?.SaveLayoutToStream(s);
        public void RestoreLayoutFromStream(Stream s) => View?.RestoreLayoutFromStream(s);
    }
}

namespace DevExpress.XtraBars.Docking2010.Views
{
    public partial class BaseDocument { public Control Control { get; set; } public Form Form => Control as Form; public string Caption { get; set; } = ""; }
    public partial class BaseDocumentCollection : List<BaseDocument> { }
    public partial class BaseView : Component
    {
        public BaseDocumentCollection Documents { get; } = new BaseDocumentCollection();
        /// <summary>
        /// Never raised in this stub. DevExpress raises it before showing a document's context
        /// menu.
        /// </summary>
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        /// <summary>
        /// Saving writes an empty View element, and both restore methods do nothing. DevExpress
        /// saves and restores the view's document arrangement.
        /// </summary>
        public virtual void SaveLayoutToXml(string xmlFile) => new XElement("View").Save(xmlFile);
        public virtual void RestoreLayoutFromXml(string xmlFile) { }
        public virtual void SaveLayoutToStream(Stream s) => new XElement("View").Save(s);
        public virtual void RestoreLayoutFromStream(Stream s) { }
    }
    public partial class DocumentEventArgs : EventArgs { public DocumentEventArgs(BaseDocument document) { Document = document; } public BaseDocument Document { get; } }
    public delegate void DocumentEventHandler(object sender, DocumentEventArgs e);
    public partial class PopupMenuShowingEventArgs : EventArgs { public PopupMenuShowingEventArgs(Utils.Menu.DXPopupMenu menu) { Menu = menu; } public Utils.Menu.DXPopupMenu Menu { get; set; } public bool Allow { get; set; } = true; public Point Point { get; set; } }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
    public partial class ViewEventArgs : EventArgs { public ViewEventArgs(BaseView view) { View = view; } public BaseView View { get; } }
    public delegate void ViewEventHandler(object sender, ViewEventArgs e);
}
namespace DevExpress.XtraBars.Docking2010.Views.Tabbed { public partial class TabbedView : BaseView { } }

namespace DevExpress.XtraBars.Navigation
{
    public enum ElementStyle { Group, Item }
    public enum ScrollBarMode { Default, Touch }
    public enum AccordionControlViewType { Standard, HamburgerMenu }
    public partial class AccordionControlElement : Component
    {
        public AccordionControlElement() { Elements = new AccordionControlElementCollection(this); }
        public AccordionControlElement(ElementStyle style) : this() { Style = style; }
        public string Name { get; set; } = "";
        public string Text { get => text; set { text = value ?? ""; if (node != null) node.Text = text; } }
        string text = "";
        public string Hint { get; set; } = "";
        public ElementStyle Style { get; set; } = ElementStyle.Group;
        public bool Expanded { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        public ImageOptionsBase ImageOptions { get; } = new ImageOptionsBase();
        public Image Image { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public AccordionControlElementCollection Elements { get; }
        public AccordionControlElement OwnerElement { get; internal set; }
        internal TreeNode node;
    }
    public partial class AccordionControlElementCollection : CollectionBase
    {
        readonly AccordionControlElement owner; internal AccordionControl control;
        public AccordionControlElementCollection(AccordionControlElement owner) { this.owner = owner; }
        public AccordionControlElement this[int index] => (AccordionControlElement)List[index];
        public int Add(AccordionControlElement e) { e.OwnerElement = owner; var i = List.Add(e); Changed(); return i; }
        public void AddRange(AccordionControlElement[] elements) { foreach (var e in elements) { e.OwnerElement = owner; List.Add(e); } Changed(); }
        public void Remove(AccordionControlElement e) { List.Remove(e); Changed(); }
        protected override void OnClearComplete() => Changed();
        void Changed() { var c = control; for (var o = owner; c == null && o != null; o = o.OwnerElement) c = o.OwnerElement == null ? FindControl(o) : null; c?.Rebuild(); }
        static AccordionControl FindControl(AccordionControlElement root) => AccordionControl.Owners.TryGetValue(root, out var c) ? c : null;
    }
    public partial class ElementClickEventArgs : EventArgs { public ElementClickEventArgs(AccordionControlElement element) { Element = element; } public AccordionControlElement Element { get; } public bool Handled { get; set; } }
    public delegate void ElementClickEventHandler(object sender, ElementClickEventArgs e);
    public partial class SelectedElementChangedEventArgs : EventArgs { public SelectedElementChangedEventArgs(AccordionControlElement element) { Element = element; } public AccordionControlElement Element { get; } }
    /// <summary>An accordion shown as a TreeView: groups with their items; clicking an element raises ElementClick.</summary>
    public partial class AccordionControl : Control, ISupportInitialize
    {
        internal static readonly Dictionary<AccordionControlElement, AccordionControl> Owners = new Dictionary<AccordionControlElement, AccordionControl>();
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false, FullRowSelect = true, ShowLines = false };
        public AccordionControl()
        {
            Elements = new AccordionControlElementCollection(null) { control = this };
            Controls.Add(tree);
            tree.NodeMouseClick += (s, e) => { if (e.Node.Tag is AccordionControlElement el) { SelectedElement = el; ElementClick?.Invoke(this, new ElementClickEventArgs(el)); } };
        }
        public AccordionControlElementCollection Elements { get; }
        public bool AllowItemSelection { get; set; }
        public ScrollBarMode ScrollBarMode { get; set; }
        public AccordionControlViewType ViewType { get; set; }
        public XtraEditors.IStyleController StyleController { get; set; }
        AccordionControlElement selected;
        /// <summary>Setting another element selects its node and raises SelectedElementChanged.</summary>
        public AccordionControlElement SelectedElement
        {
            get => selected;
            set
            {
                if (selected == value) return;
                selected = value;
                if (value?.node != null && tree.SelectedNode != value.node) tree.SelectedNode = value.node;
                SelectedElementChanged?.Invoke(this, new SelectedElementChangedEventArgs(value));
            }
        }
        public void SelectElement(AccordionControlElement element) => SelectedElement = element;
        /// <summary>Every element, depth-first.</summary>
        public List<AccordionControlElement> GetElements()
        {
            var all = new List<AccordionControlElement>();
            void Add(AccordionControlElementCollection els) { foreach (AccordionControlElement e in els) { all.Add(e); Add(e.Elements); } }
            Add(Elements);
            return all;
        }
        public event EventHandler<SelectedElementChangedEventArgs> SelectedElementChanged;
        public event ElementClickEventHandler ElementClick;
        /// <summary>
        /// BeginInit does nothing here, while EndInit rebuilds the whole tree. ViewType,
        /// ScrollBarMode, AllowItemSelection and StyleController are never read, so a HamburgerMenu
        /// view looks the same as Standard.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() => Rebuild();
        public void ExpandAll() => tree.ExpandAll();
        internal void Rebuild()
        {
            tree.Nodes.Clear();
            void Add(TreeNodeCollection nodes, AccordionControlElementCollection els)
            {
                foreach (AccordionControlElement e in els)
                {
                    Owners[e] = this;
                    if (!e.Visible) continue;
                    var n = new TreeNode(e.Text) { Tag = e, ToolTipText = e.Hint };
                    e.node = n;
                    nodes.Add(n);
                    Add(n.Nodes, e.Elements);
                    // Group nodes are always expanded, even when Expanded is false, unlike
                    // DevExpress, where a group with Expanded false starts collapsed. Item nodes
                    // expand only when Expanded is set.
                    if (e.Expanded || e.Style == ElementStyle.Group) n.Expand();
                }
            }
            Add(tree.Nodes, Elements);
        }
    }
}

namespace DevExpress.XtraBars.FluentDesignSystem
{
    public partial class FluentDesignFormControl : Control, ISupportInitialize { public void BeginInit() { } public void EndInit() { } }
}

// Members for the report designer (DorraLor.Reports): dock panel tabs and saved states, ribbon settings, page
// categories, status bar, a five-argument link add.
namespace DevExpress.XtraBars
{
    public partial class BarManager { public Docking.DockManager DockManager { get; set; } }
    public partial class BarEditItem { public EditorShowMode EditorShowMode { get; set; } }
    public partial class BarItemLinkCollection
    {
        /// <summary>
        /// dropDownKeyTip and userDefinedKeyTip are ignored, and only keyTip is stored on the link,
        /// with null stored as an empty string. KeyTip is never shown anywhere in this stub.
        /// </summary>
        public BarItemLink Add(BarItem item, bool beginGroup, string keyTip, string dropDownKeyTip, bool userDefinedKeyTip)
        {
            var l = Add(item, beginGroup);
            l.KeyTip = keyTip ?? "";
            return l;
        }
    }
}

namespace DevExpress.XtraBars.Ribbon
{
    public enum RibbonQuickAccessToolbarLocation { Default, Hidden }
    public enum RibbonPageGroupState { Auto, Expanded }
    public partial class RibbonPageGroup
    {
        public DefaultBoolean CaptionButtonVisible { get; set; }
        public RibbonPageGroupState State { get; set; }
        public SuperToolTip SuperTip { get; set; }
    }
    public partial class RibbonPageCategoryPages : List<RibbonPage> { public new void AddRange(IEnumerable<RibbonPage> pages) => base.AddRange(pages); }
    // A category of ribbon pages (its pages are also among the ribbon's pages when shown).
    public partial class RibbonPageCategory : Component
    {
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public bool Visible { get; set; } = true;
        public RibbonPageCategoryPages Pages { get; } = new RibbonPageCategoryPages();
    }
    public partial class RibbonPageCategoryCollection : List<RibbonPageCategory> { }
    public partial class RibbonOptionsPageCategories { public bool ShowCaptions { get; set; } = true; }
    public partial class RibbonQuickToolbar { public bool ShowCustomizeItem { get; set; } = true; }
    public partial class RibbonControl
    {
        public BarButtonItem ExpandCollapseItem { get; } = new BarButtonItem { Name = "ExpandCollapseItem", Visibility = BarItemVisibility.Never };
        public BarEditItem SearchEditItem { get; } = new BarEditItem { Name = "SearchEditItem", Visibility = BarItemVisibility.Never };
        public bool AutoHideEmptyItems { get; set; }
        public RibbonOptionsPageCategories OptionsPageCategories { get; } = new RibbonOptionsPageCategories();
        public RibbonPageCategoryCollection PageCategories { get; } = new RibbonPageCategoryCollection();
        public XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new XtraEditors.Repository.RepositoryItemCollection();
        public DefaultBoolean ShowDisplayOptionsMenuButton { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
        public RibbonQuickToolbar Toolbar { get; } = new RibbonQuickToolbar();
        public RibbonQuickAccessToolbarLocation ToolbarLocation { get; set; }
        public DefaultBoolean TransparentEditorsMode { get; set; }
    }
}

namespace DevExpress.XtraBars.Docking
{
    public partial class DockManager
    {
        public DockPanelCollection HiddenPanels { get; } = new DockPanelCollection();
        public object MenuManager { get; set; }
    }

    public partial class DockPanel
    {
        TabControl tabs;
        DockPanel activeChild;
        public bool FloatVertical { get; set; }
        public bool DockedAsTabbedDocument { get; set; }
        public int SavedIndex { get; set; }
        public bool SavedMdiDocument { get; set; }

        // The dock panels inside this one (in its tabs when Tabbed).
        public IEnumerable<DockPanel> ChildPanels => tabs != null
            ? tabs.TabPages.Cast<TabPage>().SelectMany(p => p.Controls.OfType<DockPanel>())
            : Controls.OfType<DockPanel>();

        public DockPanel ActiveChild
        {
            get => activeChild;
            set { activeChild = value; SelectChildTab(); }
        }

        // Tabbed: the child dock panels are shown as tabs.
        public bool Tabbed
        {
            get => tabs != null;
            set
            {
                if (value == (tabs != null)) return;
                if (value)
                {
                    tabs = new TabControl { Dock = DockStyle.Fill };
                    foreach (var child in Controls.OfType<DockPanel>().ToList())
                    {
                        Controls.Remove(child);
                        var page = new TabPage(child.Text);
                        child.Dock = DockingStyle.Fill;
                        page.Controls.Add(child);
                        tabs.TabPages.Add(page);
                    }
                    Controls.Add(tabs);
                    tabs.BringToFront();
                    SelectChildTab();
                }
                else
                {
                    foreach (var child in ChildPanels.ToList()) { child.Parent.Controls.Remove(child); Controls.Add(child); }
                    Controls.Remove(tabs);
                    tabs.Dispose();
                    tabs = null;
                }
            }
        }

        void SelectChildTab()
        {
            if (tabs == null || activeChild == null) return;
            var page = tabs.TabPages.Cast<TabPage>().FirstOrDefault(p => p.Controls.Contains(activeChild));
            if (page != null) tabs.SelectedTab = page;
        }

        // A control container added from outside fills the panel in front of the built-in one.
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is ControlContainer cc && !ReferenceEquals(cc, ControlContainer) && ControlContainer != null)
            {
                cc.Dock = DockStyle.Fill;
                cc.BringToFront();
            }
        }
    }
}
