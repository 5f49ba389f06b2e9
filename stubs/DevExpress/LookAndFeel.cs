// Stand-in for DevExpress DevExpress.LookAndFeel, written from the callers. Skins are names only; nothing is painted differently.
using System;
using System.Drawing;

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Skin }
    public enum ActiveLookAndFeelStyle { Flat, UltraFlat, WindowsXP, Skin }

    public partial class UserLookAndFeel : Skins.ISkinProvider
    {
        public UserLookAndFeel(object owner) { Owner = owner; }
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel(null);
        public object Owner { get; }
        string skinName = "DevExpress Style";
        public string SkinName { get => skinName; set { skinName = value; OnStyleChanged(); } }
        /// <summary>
        /// Every instance other than Default reports Default's skin name here, even after its own
        /// SkinName is set; in DevExpress an instance follows Default only while its
        /// UseDefaultLookAndFeel is true.
        /// </summary>
        public string ActiveSkinName => this != Default ? Default.ActiveSkinName : skinName;
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
        public ActiveLookAndFeelStyle ActiveStyle => UseWindowsXPTheme ? ActiveLookAndFeelStyle.WindowsXP : (ActiveLookAndFeelStyle)Enum.Parse(typeof(ActiveLookAndFeelStyle), Style.ToString());
        public UserLookAndFeel ActiveLookAndFeel => this != Default ? Default : this;
        public bool UseWindowsXPTheme { get; set; }
        public Color SkinMaskColor { get; set; }
        public Color SkinMaskColor2 { get; set; }
        public event EventHandler StyleChanged;
        public void SetSkinMaskColors(Color maskColor, Color maskColor2) { SkinMaskColor = maskColor; SkinMaskColor2 = maskColor2; OnStyleChanged(); }
        public void ResetSkinMaskColors() => SetSkinMaskColors(Color.Empty, Color.Empty);
        protected virtual void OnStyleChanged() => StyleChanged?.Invoke(this, EventArgs.Empty);
        public void SetSkinStyle(string skinName) { Style = LookAndFeelStyle.Skin; UseWindowsXPTheme = false; SkinName = skinName; }
        string Skins.ISkinProvider.SkinName => ActiveSkinName;
    }
}
