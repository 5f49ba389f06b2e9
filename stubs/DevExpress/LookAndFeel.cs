// Stand-in for DevExpress DevExpress.LookAndFeel, written from the callers. Skins are names only; nothing is painted differently.
using System;
using System.Drawing;

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, Skin }
    public enum ActiveLookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, WindowsXP, Skin }

    public partial class UserLookAndFeel : Skins.ISkinProvider
    {
        public UserLookAndFeel(object owner) { Owner = owner; }
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel(null);
        public object Owner { get; }
        string skinName = "DevExpress Style";
        public string SkinName { get => skinName; set { skinName = value; OnStyleChanged(); } }
        public string ActiveSkinName => UseDefaultLookAndFeel && this != Default ? Default.ActiveSkinName : skinName;
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
        public ActiveLookAndFeelStyle ActiveStyle => UseWindowsXPTheme ? ActiveLookAndFeelStyle.WindowsXP : (ActiveLookAndFeelStyle)Enum.Parse(typeof(ActiveLookAndFeelStyle), Style.ToString());
        public UserLookAndFeel ActiveLookAndFeel => UseDefaultLookAndFeel && this != Default ? Default : this;
        public bool UseDefaultLookAndFeel { get; set; } = true;
        public bool UseWindowsXPTheme { get; set; }
        public Color SkinMaskColor { get; set; }
        public Color SkinMaskColor2 { get; set; }
        public event EventHandler StyleChanged;
        public void SetSkinMaskColors(Color maskColor, Color maskColor2) { SkinMaskColor = maskColor; SkinMaskColor2 = maskColor2; OnStyleChanged(); }
        public void ResetSkinMaskColors() => SetSkinMaskColors(Color.Empty, Color.Empty);
        protected virtual void OnStyleChanged() => StyleChanged?.Invoke(this, EventArgs.Empty);
        public void SetSkinStyle(string skinName) { Style = LookAndFeelStyle.Skin; UseWindowsXPTheme = false; SkinName = skinName; }
        public void SetSkinStyle(string skinName, string paletteName) => SetSkinStyle(skinName);
        public void Assign(UserLookAndFeel source) { if (source == null) return; skinName = source.skinName; Style = source.Style; UseDefaultLookAndFeel = source.UseDefaultLookAndFeel; UseWindowsXPTheme = source.UseWindowsXPTheme; OnStyleChanged(); }
        string Skins.ISkinProvider.SkinName => ActiveSkinName;
    }
    public partial class DefaultLookAndFeel : System.ComponentModel.Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(System.ComponentModel.IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel => UserLookAndFeel.Default;
    }
}
