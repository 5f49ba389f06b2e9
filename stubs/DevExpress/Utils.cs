// Stand-in for DevExpress DevExpress.Utils (and .Svg, .Menu, .Serializing, .Drawing, .Controls, .Paint), written from the callers.
// Settings are plain stored properties; menus become WinForms ContextMenuStrips when shown.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True = 0, False = 1, Default = 2 }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default, Wrap }
    public enum Trimming { Default, None, Character, Word, EllipsisCharacter }
    public enum FormatType { None, Numeric, DateTime, Custom, DateTimeUtc, DateTime_Binding }  // DorraLor.Dx casts DorraLor.En.Dx.FormatType's numbers to it
    public enum ToolTipAnchor { Default, Object, Cursor }
    public enum Locations { Default, Top, Left, Right, Bottom }
    public enum EditorShowMode { Default, MouseDown, MouseUp, Click }
    public enum ImageAlignToText { None, LeftTop, RightBottom, TopLeft, TopCenter, TopRight, BottomLeft, BottomCenter, BottomRight }

    public partial class FormatInfo
    {
        public FormatInfo() { }
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public IFormatProvider Format { get; set; }
        public virtual string GetDisplayText(object val)
        {
            if (val == null || val is DBNull) return "";
            // FormatType is never read here, so a FormatString is applied even while FormatType is
            // None; DevExpress ignores FormatString in that case. For example, FormatString "n2"
            // on 3.5 gives "3.50" under an English culture here, whatever FormatType holds.
            if (!string.IsNullOrEmpty(FormatString) && val is IFormattable f)
                return FormatString.Contains("{") ? string.Format(Format ?? CultureInfo.CurrentCulture, FormatString, val) : f.ToString(FormatString, Format ?? CultureInfo.CurrentCulture);
            return Convert.ToString(val, CultureInfo.CurrentCulture);
        }
        public void Assign(FormatInfo info) { FormatType = info.FormatType; FormatString = info.FormatString; Format = info.Format; }
    }

    public partial class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }
    }

    public partial class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseTextOptions { get; set; }
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class AppearanceObject : IDisposable
    {
        Color backColor, foreColor; Font font;
        public AppearanceObject() { }
        public event EventHandler Changed;
        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
        public Color BackColor { get => backColor; set { backColor = value; Options.UseBackColor = true; OnChanged(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; Options.UseForeColor = true; OnChanged(); } }
        /// <summary>
        /// Setting BorderColor leaves Options.UseBorderColor false here, unlike BackColor and
        /// ForeColor above; DevExpress turns UseBorderColor on when BorderColor is set.
        /// </summary>
        public Color BorderColor { get; set; }
        public Font Font { get => font ?? Control.DefaultFont; set { font = value; Options.UseFont = true; OnChanged(); } }
        public int FontSizeDelta { get; set; }
        public Image Image { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
        public virtual void Assign(AppearanceObject source)
        {
            if (source == null) return;
            // TextOptions.Trimming and Options.UseBorderColor are not copied here, while
            // DevExpress's Assign copies all appearance settings.
            backColor = source.backColor; foreColor = source.foreColor; font = source.font; BorderColor = source.BorderColor;
            FontSizeDelta = source.FontSizeDelta; Image = source.Image;
            Options.UseFont = source.Options.UseFont; Options.UseBackColor = source.Options.UseBackColor; Options.UseForeColor = source.Options.UseForeColor; Options.UseTextOptions = source.Options.UseTextOptions;
            TextOptions.HAlignment = source.TextOptions.HAlignment; TextOptions.VAlignment = source.TextOptions.VAlignment; TextOptions.WordWrap = source.TextOptions.WordWrap;
            OnChanged();
        }
        /// <summary>
        /// Reset here keeps BorderColor, Image, TextOptions and the Options flags, so UseFont,
        /// UseBackColor and UseForeColor stay true after a reset; DevExpress's Reset returns these
        /// to their defaults as well.
        /// </summary>
        public virtual void Reset() { backColor = foreColor = Color.Empty; font = null; FontSizeDelta = 0; OnChanged(); }
        public void Dispose() { }
        public void DrawString(Drawing.GraphicsCache cache, string text, Rectangle bounds) => TextRenderer.DrawText(cache.Graphics, text, Font, bounds, ForeColor.IsEmpty ? SystemColors.ControlText : ForeColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter);
    }
    public partial class SerializableAppearanceObject : AppearanceObject { public SerializableAppearanceObject() { } }

    public partial class ToolTipItem { public string Text { get; set; } = ""; public Image Image { get; set; } public ToolTipItem() { } }
    public partial class ToolTipTitleItem : ToolTipItem { public ToolTipTitleItem() { } }
    public partial class ToolTipItemCollection : List<ToolTipItem> { }
    public partial class SuperToolTip
    {
        public ToolTipItemCollection Items { get; } = new ToolTipItemCollection();
        public override string ToString() => string.Join(Environment.NewLine, Items.Select(i => i.Text));
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class KeyShortcut
    {
        public static readonly KeyShortcut Empty = new KeyShortcut(Keys.None);
        public KeyShortcut() : this(Keys.None) { }
        public KeyShortcut(Keys key) { Key = key; }
        public Keys Key { get; set; }
        public bool IsExist => Key != Keys.None;
        public override string ToString() => IsExist ? new KeysConverter().ConvertToString(Key) : "";
    }

    public partial class ImageCollection : Component, ISupportInitialize
    {
        public ImageCollection() { }
        public ImageCollection(IContainer container) { container?.Add(this); }
        public ImageList.ImageCollection Images => list.Images;
        readonly ImageList list = new ImageList();
        public ImageList ImageList => list;
        public Size ImageSize { get => list.ImageSize; set => list.ImageSize = value; }
        public void AddImage(Image image) => list.Images.Add(image);
        public void Clear() => list.Images.Clear();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public partial class DXMouseEventArgs : MouseEventArgs
    {
        public DXMouseEventArgs(MouseButtons buttons, int clicks, int x, int y, int delta) : base(buttons, clicks, x, y, delta) { }
        public bool Handled { get; set; }
        public static DXMouseEventArgs GetMouseArgs(MouseEventArgs e) => e as DXMouseEventArgs ?? new DXMouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta);
    }

    public partial class ImageOptionsBase
    {
        public Image Image { get; set; }
        public Svg.SvgImage SvgImage { get; set; }
        public Size SvgImageSize { get; set; }
        public int ImageIndex { get; set; } = -1;
        public object Images { get; set; }
    }
}

namespace DevExpress.Utils.Svg
{
    [TypeConverter(typeof(SvgImageConverter))]
    public partial class SvgImage
    {
        public SvgImage() { }
        public SvgImage(Stream stream) { using (var ms = new MemoryStream()) { stream.CopyTo(ms); Data = ms.ToArray(); } }
        public byte[] Data { get; set; } = new byte[0];
        /// <summary>
        /// Width and Height stay 16 whatever Data holds, because the SVG is never parsed here;
        /// DevExpress takes the size from the SVG document.
        /// </summary>
        public double Width { get; set; } = 16;
        public double Height { get; set; } = 16;
        public static SvgImage FromStream(Stream stream) => new SvgImage(stream);
        public static implicit operator SvgImage(byte[] data) => data == null ? null : new SvgImage { Data = data };
        /// <summary>No SVG renderer here: a blank bitmap of the requested size.</summary>
        public Image Render(object palette = null, double scale = 1) => new Bitmap(Math.Max(1, (int)(Width * scale)), Math.Max(1, (int)(Height * scale)));
    }
    public partial class SvgImageConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext c, Type t) => t == typeof(byte[]) || base.CanConvertFrom(c, t);
        public override object ConvertFrom(ITypeDescriptorContext c, CultureInfo ci, object v) => v is byte[] b ? new SvgImage { Data = b } : base.ConvertFrom(c, ci, v);
    }
    public partial class SvgImageCollection : Component
    {
        readonly Dictionary<string, SvgImage> items = new Dictionary<string, SvgImage>();
        readonly List<string> keys = new List<string>();
        public SvgImageCollection() { }
        public SvgImageCollection(IContainer container) { container?.Add(this); }
        public Size ImageSize { get; set; } = new Size(16, 16);
        public int Count => keys.Count;
        public SvgImage this[int index] => items[keys[index]];
        public SvgImage this[string key] => items.TryGetValue(key, out var s) ? s : null;
        public IEnumerable<string> Keys => keys;
        public void Add(string key, SvgImage image) { if (!items.ContainsKey(key)) keys.Add(key); items[key] = image; }
        public Image GetImage(int index) => this[index]?.Render();
    }
}

namespace DevExpress.Utils.Serializing
{
    /// <summary>Writes/reads the public settable properties of an object (and of its nested option objects) as XML.</summary>
    public partial class XmlXtraSerializer
    {
        public void SerializeObject(object obj, Stream stream, string appName) => new System.Xml.Linq.XElement(System.Xml.XmlConvert.EncodeName(appName ?? "Object"), Write(obj, 0)).Save(stream);
        public void SerializeObject(object obj, string path, string appName) { using (var s = File.Create(path)) SerializeObject(obj, s, appName); }
        public void DeserializeObject(object obj, Stream stream, string appName) => Read(obj, System.Xml.Linq.XElement.Load(stream));
        public void DeserializeObject(object obj, string path, string appName) { using (var s = File.OpenRead(path)) DeserializeObject(obj, s, appName); }
        static bool Simple(Type t) => t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(decimal) || t == typeof(DateTime) || t == typeof(Color) || t == typeof(Font) || t == typeof(Size) || t == typeof(Point);
        /// <summary>
        /// XtraSerializableProperty attributes are not consulted here. A readable property is
        /// written when it is a settable simple value, or nested when it is a read-only class. A
        /// settable object property is skipped, getter exceptions are swallowed, and nesting stops
        /// after five levels (depth 0 to 4). DevExpress writes only properties marked with
        /// XtraSerializableProperty.
        /// </summary>
        static IEnumerable<System.Xml.Linq.XElement> Write(object o, int depth)
        {
            if (o == null || depth > 4) yield break;
            foreach (var p in o.GetType().GetProperties().Where(p => p.CanRead && p.GetIndexParameters().Length == 0))
            {
                object v; try { v = p.GetValue(o); } catch { continue; }
                if (v == null) continue;
                if (Simple(p.PropertyType) && p.CanWrite) yield return new System.Xml.Linq.XElement(p.Name, TypeDescriptor.GetConverter(p.PropertyType).ConvertToInvariantString(v));
                else if (!Simple(p.PropertyType) && p.PropertyType.IsClass && !p.CanWrite) yield return new System.Xml.Linq.XElement(p.Name, Write(v, depth + 1));
            }
        }
        static void Read(object o, System.Xml.Linq.XElement x)
        {
            foreach (var e in x.Elements())
            {
                var p = o.GetType().GetProperty(e.Name.LocalName);
                if (p == null) continue;
                try
                {
                    if (Simple(p.PropertyType) && p.CanWrite) p.SetValue(o, TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(e.Value));
                    else if (!p.CanWrite && p.GetValue(o) is object nested) Read(nested, e);
                }
                catch (Exception) { }
            }
        }
    }
    public enum XtraSerializationVisibility { Hidden, Visible, Content, Collection, Reference, SimpleCollection }
    [Flags] public enum XtraSerializationFlags { None = 0, DefaultValue = 1, Cached = 2 }
    [AttributeUsage(AttributeTargets.Property)]
    public partial class XtraSerializablePropertyAttribute : Attribute
    {
        public XtraSerializablePropertyAttribute() { }
        public XtraSerializablePropertyAttribute(XtraSerializationVisibility visibility) { Visibility = visibility; }
        public XtraSerializablePropertyAttribute(XtraSerializationVisibility visibility, XtraSerializationFlags flags) { Visibility = visibility; Flags = flags; }
        public XtraSerializationVisibility Visibility { get; }
        public XtraSerializationFlags Flags { get; }
    }
}

namespace DevExpress.Utils.Drawing.Helpers
{
    public static partial class NativeVista { public static bool IsWindows8 => true; }
    public static partial class StockIconHelper { public static Icon GetWindows8AssociatedIcon(Icon icon) => icon; }
}

namespace DevExpress.Utils.Drawing
{
    public partial class GraphicsCache : IDisposable
    {
        public GraphicsCache(Graphics g) { Graphics = g; }
        public GraphicsCache(PaintEventArgs e) { Graphics = e.Graphics; }
        public Graphics Graphics { get; }
        public void FillRectangle(Brush b, Rectangle r) => Graphics.FillRectangle(b, r);
        public void FillRectangle(Color c, Rectangle r) { using (var b = new SolidBrush(c)) Graphics.FillRectangle(b, r); }
        public void DrawRectangle(Pen p, Rectangle r) => Graphics.DrawRectangle(p, r);
        public void DrawImage(Image img, Rectangle r) => Graphics.DrawImage(img, r);
        public void DrawString(string s, Font f, Brush b, Rectangle r, StringFormat sf) => Graphics.DrawString(s, f, b, r, sf);
        public void Dispose() { }
    }
    public enum ObjectState { Normal = 0, Pressed = 2, Disabled = 4, Selected = 8 }
    public partial class ObjectInfoArgs { public Rectangle Bounds { get; set; } public ObjectState State { get; set; } public GraphicsCache Cache { get; set; } }
    public interface IHeightAdaptable : Controls.IXtraResizableControl { int CalcHeight(GraphicsCache cache, int width); }
}

namespace DevExpress.Utils.Controls
{
    public static partial class ImageHelper
    {
        /// <summary>Cuts an image strip from an embedded resource into images of size (an empty collection when the resource is missing).</summary>
        public static ImageCollection CreateImageCollectionFromResources(string resourceName, System.Reflection.Assembly asm, Size size)
        {
            var c = new ImageCollection { ImageSize = size };
            using (var s = asm?.GetManifestResourceStream(resourceName))
            {
                if (s == null) return c;
                using (var strip = Image.FromStream(s))
                    for (int x = 0; x + size.Width <= strip.Width; x += size.Width)
                    { var b = new Bitmap(size.Width, size.Height); using (var g = Graphics.FromImage(b)) g.DrawImage(strip, new Rectangle(0, 0, size.Width, size.Height), new Rectangle(x, 0, size.Width, size.Height), GraphicsUnit.Pixel); c.AddImage(b); }
            }
            return c;
        }
    }
    public interface IXtraResizableControl
    {
        Size MinSize { get; }
        Size MaxSize { get; }
        bool IsCaptionVisible { get; }
        event EventHandler Changed;
    }
}

namespace DevExpress.Utils.Menu
{
    public enum MenuViewType { Standard, Menu, Toolbar }
    public interface IDXMenuManager { }
    public interface IDXDropDownControl { void Show(IDXMenuManager manager, Control control, Point pos); void Hide(); bool Visible { get; } }

    public partial class DXMenuItemEventArgs : EventArgs { public DXMenuItemEventArgs(DXMenuItem item) { Item = item; } public DXMenuItem Item { get; } }
    public delegate void DXMenuItemEventHandler(object sender, DXMenuItemEventArgs e);

    public partial class DXMenuItem : IDisposable
    {
        public DXMenuItem() : this("") { }
        public DXMenuItem(string caption) { Caption = caption; }
        public DXMenuItem(string caption, EventHandler click) : this(caption) { if (click != null) Click += click; }
        public DXMenuItem(string caption, EventHandler click, Image image) : this(caption, click) { Image = image; }
        public string Caption { get; set; }
        public Image Image { get; set; }
        public Svg.SvgImage SvgImage { get; set; }
        public DXMenuItemImageOptions ImageOptions { get; } = new DXMenuItemImageOptions();
        public bool BeginGroup { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public Keys Shortcut { get; set; }
        public DXMenuItemCollection Collection { get; internal set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public event EventHandler Click;
        protected virtual void OnClick() => Click?.Invoke(this, EventArgs.Empty);
        internal void RaiseClick() => OnClick();
        public void Dispose() { }
        public override string ToString() => Caption;
        /// <summary>The ToolStrip item that shows this menu item.</summary>
        internal virtual ToolStripItem ToToolStrip()
        {
            // Only Image or ImageOptions.Image is shown here, and SvgImage, ImageOptions.SvgImage
            // and ImageIndex are ignored; DevExpress menus draw those images as well.
            var t = new ToolStripMenuItem(Caption, Image ?? ImageOptions.Image) { Enabled = Enabled, Tag = this, ShortcutKeys = IsValidShortcut(Shortcut) ? Shortcut : Keys.None };
            t.Click += (s, e) => RaiseClick();
            return t;
        }
        static bool IsValidShortcut(Keys k) { try { return k != Keys.None && ToolStripManager.IsValidShortcut(k); } catch { return false; } }
    }
    public partial class DXMenuItemImageOptions : ImageOptionsBase { }

    public partial class DXMenuCheckItem : DXMenuItem
    {
        bool check;
        public DXMenuCheckItem(string caption) : base(caption) { }
        public DXMenuCheckItem(string caption, bool check, Image image, EventHandler checkedChanged) : base(caption, null, image) { this.check = check; if (checkedChanged != null) CheckedChanged += checkedChanged; }
        public bool Checked { get => check; set { if (check == value) return; check = value; CheckedChanged?.Invoke(this, EventArgs.Empty); } }
        public event EventHandler CheckedChanged;
        protected override void OnClick() { Checked = !Checked; base.OnClick(); }
        internal override ToolStripItem ToToolStrip() { var t = (ToolStripMenuItem)base.ToToolStrip(); t.Checked = Checked; return t; }
    }

    public partial class DXSubMenuItem : DXMenuItem
    {
        public DXSubMenuItem() { Items = new DXMenuItemCollection(this); }
        public DXSubMenuItem(string caption) : base(caption) { Items = new DXMenuItemCollection(this); }
        public DXSubMenuItem(string caption, EventHandler beforePopup) : this(caption) { if (beforePopup != null) BeforePopup += beforePopup; }
        public DXMenuItemCollection Items { get; }
        public event EventHandler BeforePopup;
        protected internal void OnBeforePopup() => BeforePopup?.Invoke(this, EventArgs.Empty);
        internal override ToolStripItem ToToolStrip()
        {
            // BeforePopup fires here while the whole menu is being built, before it is shown and
            // before any submenu opens; in DevExpress it fires only when this submenu is about to
            // open. Either way, handlers that fill Items run before the items are read.
            OnBeforePopup();
            var t = new ToolStripMenuItem(Caption, Image ?? ImageOptions.Image) { Enabled = Enabled, Tag = this };
            AddItems(t.DropDownItems, Items);
            return t;
        }
        internal static void AddItems(ToolStripItemCollection target, DXMenuItemCollection items)
        {
            foreach (DXMenuItem i in items)
            {
                if (!i.Visible) continue;
                if (i.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                target.Add(i.ToToolStrip());
            }
        }
    }

    public partial class DXPopupMenu : DXSubMenuItem, IDXDropDownControl
    {
        ContextMenuStrip strip;
        public DXPopupMenu() { }
        public MenuViewType MenuViewType { get; set; }
        public event DXMenuItemEventHandler ItemClick;
        internal void RaiseItemClick(DXMenuItem item) => ItemClick?.Invoke(this, new DXMenuItemEventArgs(item));
        /// <summary>Shows the items as a ContextMenuStrip at pos (client coordinates of control).</summary>
        public void ShowPopup(Control control, Point pos)
        {
            OnBeforePopup();
            strip?.Dispose();
            strip = new ContextMenuStrip();
            AddItems(strip.Items, Items);
            strip.ItemClicked += (s, e) => { if (e.ClickedItem.Tag is DXMenuItem m && !(m is DXSubMenuItem)) RaiseItemClick(m); };
            strip.Show(control, pos);
        }
        public void ShowPopup(Point screenPos) { OnBeforePopup(); strip?.Dispose(); strip = new ContextMenuStrip(); AddItems(strip.Items, Items); strip.Show(screenPos); }
        void IDXDropDownControl.Show(IDXMenuManager manager, Control control, Point pos) => ShowPopup(control, pos);
        public void Hide() => strip?.Close();
        bool IDXDropDownControl.Visible => strip != null && strip.Visible;
    }

    public partial class DXMenuItemCollection : CollectionBase, IEnumerable<DXMenuItem>
    {
        IEnumerator<DXMenuItem> IEnumerable<DXMenuItem>.GetEnumerator() => InnerList.Cast<DXMenuItem>().GetEnumerator();
        public DXMenuItemCollection() { }
        public DXMenuItemCollection(DXSubMenuItem owner) { Owner = owner; }
        public DXSubMenuItem Owner { get; }
        public DXMenuItem this[int index] => (DXMenuItem)List[index];
        public DXMenuItem this[string caption] => InnerList.Cast<DXMenuItem>().FirstOrDefault(i => i.Caption == caption);
        public int Add(DXMenuItem item) { item.Collection = this; return List.Add(item); }
        public void AddRange(DXMenuItem[] items) { foreach (var i in items) Add(i); }
        public void Insert(int index, DXMenuItem item) { item.Collection = this; List.Insert(index, item); }
        public void Remove(DXMenuItem item) => List.Remove(item);
        public bool Contains(DXMenuItem item) => List.Contains(item);
        public int IndexOf(DXMenuItem item) => List.IndexOf(item);
        public int VisibleItemCount => InnerList.Cast<DXMenuItem>().Count(i => i.Visible);
    }

    public partial class SkinMenuManager : IDXMenuManager
    {
        public SkinMenuManager(LookAndFeel.UserLookAndFeel lookAndFeel) { LookAndFeel = lookAndFeel; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; }
    }
}

namespace DevExpress.Utils.Paint { }
namespace DevExpress.Utils.Helpers { }
namespace DevExpress.Utils.DragDrop { }

// Members for the report designer (DorraLor.Reports): tooltip layout, a dock manager's image stream, the object editor.
namespace DevExpress.Utils
{
    public partial class ToolTipItem { public int LeftIndent { get; set; } }
    public partial class SuperToolTip
    {
        public bool FixedTooltipWidth { get; set; }
        public int MaxWidth { get; set; }
    }
    // Images of a designer component (kept as given).
    public partial class ImageCollectionStreamer { }
}

namespace DevExpress.Utils.Editors
{
    // Edits an object's properties in a dialog with a property grid.
    public partial class UIObjectEditor : System.Drawing.Design.UITypeEditor
    {
        public override System.Drawing.Design.UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) => System.Drawing.Design.UITypeEditorEditStyle.Modal;
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            if (value == null || value is string || value.GetType().IsValueType) return value;
            using (var f = new Form { Text = value.GetType().Name, Size = new Size(400, 500), StartPosition = FormStartPosition.CenterParent })
            {
                f.Controls.Add(new PropertyGrid { Dock = DockStyle.Fill, SelectedObject = value });
                f.ShowDialog();
            }
            return value;
        }
    }
}
