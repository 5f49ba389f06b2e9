// Stand-in for DevExpress DevExpress.Skins (and Skins.XtraForm), written from the callers. No skin is painted: forms keep the system frame.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.Skins
{
    public interface ISkinProvider { string SkinName { get; } }
    public partial class SkinImage { public Image Image { get; set; } public Utils.ImageCollection GetImages() { var c = new Utils.ImageCollection(); if (Image != null) c.AddImage(Image); return c; } }
    public partial class SkinElement { public SkinImage Image { get; set; } }
    public partial class Skin
    {
        readonly Dictionary<string, SkinElement> elements = new Dictionary<string, SkinElement>();
        public Skin(string name) { Name = name; }
        public string Name { get; }
        /// <summary>
        /// An unknown name adds an empty element, never null, and GetSkin gives a new empty Skin on
        /// each call; DevExpress gives the registered skin, where an unknown element is null.
        /// </summary>
        public SkinElement this[string elementName] => elements.TryGetValue(elementName, out var e) ? e : (elements[elementName] = new SkinElement());
    }
    public static partial class EditorsSkins { public static Skin GetSkin(ISkinProvider provider) => new Skin(provider?.SkinName); }
    public partial class SkinContainer { public SkinContainer(string name) { SkinName = name; } public string SkinName { get; } }
    public partial class SkinManager
    {
        public static SkinManager Default { get; } = new SkinManager();
        /// <summary>
        /// Only four names are listed here; DevExpress lists every registered skin.
        /// </summary>
        public List<SkinContainer> Skins { get; } = new[] { "DevExpress Style", "Office 2019 Colorful", "Basic", "The Bezier" }.Select(n => new SkinContainer(n)).ToList();
    }
}

namespace DevExpress.Skins.XtraForm
{
    [Flags] public enum FormCaptionButtonKind { None = 0, Minimize = 1, Maximize = 2, Close = 4, Custom = 64 }

    public partial class FormCaptionButton
    {
        public FormCaptionButton(FormCaptionButtonKind kind) { Kind = kind; }
        public FormCaptionButtonKind Kind { get; }
        public Rectangle Bounds { get; set; }
        public bool Visible { get; set; } = true;
    }
    public partial class FormCaptionButtonCollection : List<FormCaptionButton>
    {
        public FormCaptionButtonCollection(FormPainter owner) { Owner = owner; }
        public FormPainter Owner { get; }
        public virtual void CreateButtons(FormCaptionButtonKind visibleButtons)
        {
            Clear();
            foreach (FormCaptionButtonKind k in new[] { FormCaptionButtonKind.Minimize, FormCaptionButtonKind.Maximize, FormCaptionButtonKind.Close })
                if ((visibleButtons & k) != 0) Add(new FormCaptionButton(k));
        }
        public FormCaptionButton GetButton(MouseEventArgs e, FormPainter painter) => this.FirstOrDefault(b => b.Bounds.Contains(e.Location));
        public FormCaptionButton GetButton(Point pt) => this.FirstOrDefault(b => b.Bounds.Contains(pt));
    }
    /// <summary>Caption painting of a skinned form. Not drawn here (the system frame stays); kept so subclasses compile and their button list exists.</summary>
    public partial class FormPainter
    {
        FormCaptionButtonCollection buttons;
        public FormPainter(Control owner, ISkinProvider provider) { Owner = owner; Provider = provider; }
        public Control Owner { get; }
        public ISkinProvider Provider { get; }
        public XtraEditors.XtraForm XtraFormOwner => Owner as XtraEditors.XtraForm;
        public FormCaptionButtonCollection Buttons { get { if (buttons == null) { buttons = CreateFormCaptionButtonCollection(); buttons.CreateButtons(FormCaptionButtonKind.Minimize | FormCaptionButtonKind.Maximize | FormCaptionButtonKind.Close); } return buttons; } }
        protected virtual FormCaptionButtonCollection CreateFormCaptionButtonCollection() => new FormCaptionButtonCollection(this);
        protected virtual Rectangle CalcButtonsBounds(Rectangle captionClient) => captionClient;
        /// <summary>
        /// No button gets Bounds here, so this stays false unless a caller sets them; DevExpress
        /// lays the buttons out on the caption.
        /// </summary>
        public virtual bool OnMouseDown(MouseEventArgs e) => Buttons.GetButton(e, this) != null;
        public virtual void DrawButtons(Utils.Drawing.GraphicsCache cache, bool useClip) { }
    }
}
