// Stand-in for DevExpress DevExpress.XtraSplashScreen and DevExpress.XtraWaitForm, written from the callers.
// The wait form is shown modeless on the calling (UI) thread.
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraWaitForm
{
    /// <summary>A wait form: caption/description set through SetCaption/SetDescription, commands through ProcessCommand.</summary>
    public partial class WaitForm : XtraEditors.XtraForm
    {
        public WaitForm() { FormBorderStyle = FormBorderStyle.FixedToolWindow; StartPosition = FormStartPosition.CenterParent; ShowInTaskbar = false; ControlBox = false; }
        public virtual void SetCaption(string caption) { }
        public virtual void SetDescription(string description) { }
        public virtual void ProcessCommand(Enum cmd, object arg) { }
    }
    /// <summary>Shows a caption and a description line.</summary>
    public partial class ProgressPanel : Control
    {
        string caption = "Please Wait", description = "Loading ...";
        public ProgressPanel() { SetStyle(ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true); Size = new Size(246, 40); }
        public string Caption { get => caption; set { caption = value ?? ""; Invalidate(); } }
        public string Description { get => description; set { description = value ?? ""; Invalidate(); } }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDescription { get; } = new AppearanceObject();
        public int ImageHorzOffset { get; set; }
        public bool AutoHeight { get; set; }
        /// <summary>
        /// Only the two text lines are painted, with no animated wait indicator as DevExpress
        /// draws; ImageHorzOffset just shifts the text and AutoHeight is never read.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int x = ImageHorzOffset + 4;
            var capFont = AppearanceCaption.Options.UseFont ? AppearanceCaption.Font : new Font(Font.FontFamily, 12);
            var desFont = AppearanceDescription.Options.UseFont ? AppearanceDescription.Font : Font;
            TextRenderer.DrawText(e.Graphics, caption, capFont, new Point(x, 2), ForeColor);
            TextRenderer.DrawText(e.Graphics, description, desFont, new Point(x, 4 + capFont.Height), ForeColor);
        }
    }
}

namespace DevExpress.XtraSplashScreen
{
    /// <summary>Opens one wait/splash form at a time.</summary>
    public partial class SplashScreenManager : System.ComponentModel.Component
    {
        static Form current;
        /// <summary>
        /// The fade flags and allowGlowEffect are ignored and ClosingDelay is never read, so the
        /// form appears and closes at once, unlike DevExpress, which can fade it.
        /// </summary>
        public SplashScreenManager(Form parentForm, Type splashFormType, bool useFadeIn, bool useFadeOut) { ParentForm = parentForm; SplashFormType = splashFormType; }
        public SplashScreenManager(Form parentForm, Type splashFormType, bool useFadeIn, bool useFadeOut, bool allowGlowEffect) : this(parentForm, splashFormType, useFadeIn, useFadeOut) { }
        public int ClosingDelay { get; set; }
        public Form ParentForm { get; set; }
        public Type SplashFormType { get; set; }
        public static bool IsSplashFormVisible => current != null && !current.IsDisposed && current.Visible;
        public static void ShowForm(Form parentForm, Type type, bool useFadeIn, bool useFadeOut, bool throwExceptionIfAlreadyOpened)
        {
            if (IsSplashFormVisible) { if (throwExceptionIfAlreadyOpened) throw new InvalidOperationException("Splash form has already been opened."); return; }
            // DevExpress shows the form on a thread of its own; here it repaints only when the
            // calling thread pumps messages.
            current = (Form)Activator.CreateInstance(type);
            if (parentForm != null && parentForm.Visible) { current.StartPosition = FormStartPosition.CenterParent; current.Show(parentForm); }
            else { current.StartPosition = FormStartPosition.CenterScreen; current.Show(); }
            current.Refresh();
        }
        public static void CloseForm() => CloseForm(false);
        public static void CloseForm(bool throwExceptionIfAlreadyClosed)
        {
            if (current == null || current.IsDisposed) { if (throwExceptionIfAlreadyClosed) throw new InvalidOperationException("Splash form is not opened."); return; }
            current.Close(); current.Dispose(); current = null;
        }
        public void ShowWaitForm() => ShowForm(ParentForm, SplashFormType ?? typeof(XtraWaitForm.WaitForm), false, false, false);
        public void CloseWaitForm() => CloseForm();
        public void SetWaitFormCaption(string caption) => (current as XtraWaitForm.WaitForm)?.SetCaption(caption);
        public void SetWaitFormDescription(string description) => (current as XtraWaitForm.WaitForm)?.SetDescription(description);
        public void SendCommand(Enum cmd, object arg) => (current as XtraWaitForm.WaitForm)?.ProcessCommand(cmd, arg);
    }
}
