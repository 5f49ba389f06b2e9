// Stand-in for DevExpress DevExpress.XtraEditors (and .Controls, .Repository, .Registrator, .Mask, .ViewInfo, .Drawing, .Popup), written from the callers.
// Edits are WinForms controls hosting an inner TextBox/CheckBox/list; they keep their value in EditValue, show it and raise EditValueChanged.
// Settings live in the editor's Properties (a RepositoryItem); its events are raised with the editor as sender.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraEditors.Registrator;

namespace DevExpress.XtraEditors
{
    /// <summary>
    /// Each edit gets its Properties object from EditorRegistrationInfo by editor name and links
    /// back to it as owner. A change to a setting calls the owner's OnPropertiesChanged, which
    /// redraws the inner control. Typed text goes through ParseEditValue and ParseText into
    /// EditValue by way of SetValueFromInner, whose updating flag keeps the new value from being
    /// written back into the box. Displayed text comes from GetDisplayText after FormatEditValue
    /// has run. Popup edits show the control from CreatePopupControl in a ToolStripDropDown and
    /// take the choice back through AcceptPopupValue; the message and input boxes are plain forms
    /// built from these controls.
    /// </summary>
    public interface IStyleController { }
    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }
    public enum FilterEditorViewMode { Visual, Text, VisualAndText }
    public enum NavigatorButtonType { Custom, First, PrevPage, Prev, Next, NextPage, Last, Append, Remove, Edit, EndEdit, CancelEdit }
    public enum PopupFilterMode { Default, StartsWith, Contains }

    public partial class NavigatorButtonBase { public bool Visible { get; set; } = true; public bool Enabled { get; set; } = true; public string Hint { get; set; } = ""; public object Tag { get; set; } }
    public partial class NavigatorButton : NavigatorButtonBase { public NavigatorButton(NavigatorButtonType type) { ButtonType = type; } public NavigatorButtonType ButtonType { get; } }
    public partial class NavigatorCustomButton : NavigatorButtonBase { }
    public partial class NavigatorButtonsBase
    {
        public NavigatorButton First { get; } = new NavigatorButton(NavigatorButtonType.First);
        public NavigatorButton PrevPage { get; } = new NavigatorButton(NavigatorButtonType.PrevPage);
        public NavigatorButton Prev { get; } = new NavigatorButton(NavigatorButtonType.Prev);
        public NavigatorButton Next { get; } = new NavigatorButton(NavigatorButtonType.Next);
        public NavigatorButton NextPage { get; } = new NavigatorButton(NavigatorButtonType.NextPage);
        public NavigatorButton Last { get; } = new NavigatorButton(NavigatorButtonType.Last);
        public NavigatorButton Append { get; } = new NavigatorButton(NavigatorButtonType.Append);
        public NavigatorButton Remove { get; } = new NavigatorButton(NavigatorButtonType.Remove);
        public NavigatorButton Edit { get; } = new NavigatorButton(NavigatorButtonType.Edit);
        public NavigatorButton EndEdit { get; } = new NavigatorButton(NavigatorButtonType.EndEdit);
        public NavigatorButton CancelEdit { get; } = new NavigatorButton(NavigatorButtonType.CancelEdit);
        public List<NavigatorCustomButton> CustomButtons { get; } = new List<NavigatorCustomButton>();
        internal IEnumerable<NavigatorButton> All => new[] { First, PrevPage, Prev, Next, NextPage, Last, Append, Remove, Edit, EndEdit, CancelEdit };
        public NavigatorButton ButtonByButtonType(NavigatorButtonType type) => All.FirstOrDefault(b => b.ButtonType == type);
        public object ImageList { get; set; }
    }
    public partial class ControlNavigatorButtons : NavigatorButtonsBase { }

    public partial class XtraInputBoxArgs
    {
        public XtraInputBoxArgs() { }
        public XtraInputBoxArgs(IWin32Window owner, string prompt, string caption, object defaultResponse) { Owner = owner; Prompt = prompt; Caption = caption; DefaultResponse = defaultResponse; }
        public string Caption { get; set; } = "";
        public string Prompt { get; set; } = "";
        public object DefaultResponse { get; set; }
        public int DefaultButtonIndex { get; set; }
        public BaseEdit Editor { get; set; }
        public IWin32Window Owner { get; set; }
    }
    /// <summary>A prompt with an editor and OK/Cancel; returns the editor's value (null when cancelled).</summary>
    public static partial class XtraInputBox
    {
        public static object Show(XtraInputBoxArgs args)
        {
            var edit = args.Editor ?? new TextEdit();
            if (edit.EditValue == null) edit.EditValue = args.DefaultResponse;
            using (var f = new XtraForm { Text = args.Caption, FormBorderStyle = FormBorderStyle.FixedDialog, MaximizeBox = false, MinimizeBox = false, StartPosition = FormStartPosition.CenterParent, ClientSize = new Size(320, 110), ShowInTaskbar = false })
            {
                var lbl = new Label { Text = args.Prompt, AutoSize = false, Bounds = new Rectangle(10, 8, 300, 20) };
                edit.Bounds = new Rectangle(10, 32, 300, 22);
                var ok = new SimpleButton { Text = "OK", DialogResult = DialogResult.OK, Bounds = new Rectangle(150, 72, 75, 25) };
                var cancel = new SimpleButton { Text = "Cancel", DialogResult = DialogResult.Cancel, Bounds = new Rectangle(235, 72, 75, 25) };
                f.Controls.AddRange(new Control[] { lbl, edit, ok, cancel });
                f.AcceptButton = args.DefaultButtonIndex == 1 ? cancel : ok; f.CancelButton = cancel;
                var r = args.Owner == null ? f.ShowDialog() : f.ShowDialog(args.Owner);
                f.Controls.Remove(edit);
                return r == DialogResult.OK ? edit.EditValue : null;
            }
        }
        public static string Show(IWin32Window owner, string prompt, string caption, string defaultResponse) => Convert.ToString(Show(new XtraInputBoxArgs(owner, prompt, caption, defaultResponse)));
        public static T Show<T>(IWin32Window owner, string prompt, string caption, T defaultResponse)
        {
            BaseEdit edit = typeof(T) == typeof(int) || typeof(T) == typeof(decimal) || typeof(T) == typeof(double) ? new SpinEdit() : new TextEdit();
            var r = Show(new XtraInputBoxArgs(owner, prompt, caption, defaultResponse) { Editor = edit });
            if (r == null) return defaultResponse;
            try { return (T)Convert.ChangeType(r, typeof(T), CultureInfo.CurrentCulture); } catch (Exception) { return defaultResponse; }
        }
    }

    [AttributeUsage(AttributeTargets.All)]
    public partial class DXCategoryAttribute : CategoryAttribute { public DXCategoryAttribute(string category) : base(category) { } }

    public partial class ImageOptions : ImageOptionsBase { }
    public partial class SimpleButtonImageOptions : ImageOptionsBase { }
    public partial class FormIconOptions { public Icon Icon { get; set; } public Image Image { get; set; } public Utils.Svg.SvgImage SvgImage { get; set; } public bool ShowIcon { get; set; } = true; }

    /// <summary>Base of the stand-in controls: style settings are stored only.</summary>
    public partial class BaseControl : Control
    {
        public BaseControl() { }
        public IStyleController StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public ToolTipAnchor ToolTipAnchor { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
    }

    /// <summary>An edit: holds EditValue, shows it in an inner control and raises EditValueChanged.</summary>
    public partial class BaseEdit : BaseControl, ISupportInitialize
    {
        RepositoryItem properties;
        object editValue;
        internal bool updating;
        Binding pulling;
        readonly List<Binding> bound = new List<Binding>();

        public BaseEdit()
        {
            CreateRepositoryItem();
            Size = new Size(100, 20);
            DataBindings.CollectionChanged += (s, e) =>
            {
                // Mono leaves a removed binding hooked to the editor's Validating and EditValueChanged (and to its row):
                // it writes and reads no more.
                foreach (var r in bound.Where(x => !DataBindings.Cast<Binding>().Contains(x)).ToList())
                {
                    r.DataSourceUpdateMode = DataSourceUpdateMode.Never; r.ControlUpdateMode = ControlUpdateMode.Never; bound.Remove(r);
                }
                if (e.Action != CollectionChangeAction.Add || !(e.Element is Binding b)) return;
                bound.Add(b);
                // Mono's Binding doesn't listen to INotifyPropertyChanged of a plain object: refresh on its event,
                // except for the change this binding writes itself.
                if (b.DataSource is INotifyPropertyChanged n && !(b.DataSource is System.Collections.IEnumerable))
                {
                    b.Parse += (o, a) => { pulling = b; if (IsHandleCreated) BeginInvoke((Action)(() => pulling = null)); };
                    n.PropertyChanged += (o, a) =>
                    {
                        if (a.PropertyName != b.BindingMemberInfo.BindingField) return;
                        if (pulling != b && b.ControlUpdateMode != ControlUpdateMode.Never && b.IsBinding && b.Control == this) b.ReadValue();
                    };
                }
            };
        }
        // An empty editor holds DBNull; written back to a reference-typed or nullable property of an object it is Nothing
        // (Mono's Binding hands DBNull on as it is).
        static void ParseDbNull(object sender, ConvertEventArgs e)
        {
            if (e.Value is DBNull && e.DesiredType != null && (!e.DesiredType.IsValueType || Nullable.GetUnderlyingType(e.DesiredType) != null) && e.DesiredType != typeof(object)
                && !(((Binding)sender).BindingManagerBase?.Current is System.Data.DataRowView)) e.Value = null;
            // a number goes to a nullable number property as that number's type (Mono's Binding can't cast a decimal to Integer?)
            else if (e.DesiredType != null && Nullable.GetUnderlyingType(e.DesiredType) is Type u && !u.IsEnum && e.Value is IConvertible && !(e.Value is string || e.Value is DBNull)) e.Value = Convert.ChangeType(e.Value, u, CultureInfo.CurrentCulture);
        }
        protected virtual void CreateRepositoryItem()
        {
            properties = EditorRegistrationInfo.Default.CreateRepositoryItem(EditorTypeName, GetType());
            properties.SetOwnerEdit(this);
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItem Properties => properties;
        public virtual string EditorTypeName => "BaseEdit";

        public virtual object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) { if (!updating) UpdateDisplay(); return; }
                editValue = value;
                IsModified = true;
                if (!updating) UpdateDisplay();
                OnEditValueChanged();
            }
        }
        protected virtual void OnEditValueChanged() { properties.RaiseEditValueChanged(this, EventArgs.Empty); base.OnTextChanged(EventArgs.Empty); }
        /// <summary>Sets EditValue from the inner control without writing back into it.</summary>
        internal void SetValueFromInner(object value) { updating = true; try { EditValue = value; } finally { updating = false; } }
        /// <summary>Shows EditValue in the inner control.</summary>
        protected internal virtual void UpdateDisplay() => Invalidate();
        /// <summary>Called when a setting in Properties changed.</summary>
        protected internal virtual void OnPropertiesChanged() => UpdateDisplay();

        // A binding to EditValue subscribes here before Mono's ControlBindingsCollection.AddCore first pushes and pulls its value.
        public event EventHandler EditValueChanged { add { if (value.Target is Binding b) b.Parse += ParseDbNull; properties.EditValueChanged += value; } remove => properties.EditValueChanged -= value; }
        public event ConvertEditValueEventHandler FormatEditValue { add => properties.FormatEditValue += value; remove => properties.FormatEditValue -= value; }
        public event ConvertEditValueEventHandler ParseEditValue { add => properties.ParseEditValue += value; remove => properties.ParseEditValue -= value; }

        [Browsable(false)] public virtual string DisplayText => properties.GetDisplayText(EditValue);
        public override string Text { get => DisplayText; set => EditValue = value; }
        public bool IsModified { get; set; }
        public virtual bool ReadOnly { get => properties.ReadOnly; set => properties.ReadOnly = value; }
        public string ErrorText { get => errorText; set { errorText = value ?? ""; ErrorIcon?.SetError(this, errorText); } }
        string errorText = "";
        static readonly ErrorProvider errorProviderShared = new ErrorProvider();
        ErrorProvider ErrorIcon => errorProviderShared;
        public bool AutoSizeInLayoutControl { get; set; }
        public virtual bool DoValidate() { var e = new CancelEventArgs(); OnValidating(e); if (!e.Cancel) OnValidated(EventArgs.Empty); return !e.Cancel; }
        public virtual void SelectAll() { }
        public virtual void Reset() => EditValue = null;
        public AppearanceObject Appearance => properties.Appearance;
        public void BeginInit() => properties.BeginInit();
        public void EndInit() => properties.EndInit();
        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); UpdateDisplay(); }
    }

    /// <summary>The TextBox inside a TextEdit; translates between EditValue and the typed text.</summary>
    public partial class TextBoxMaskBox : TextBox
    {
        public TextBoxMaskBox(TextEdit ownerEdit) { OwnerEdit = ownerEdit; BorderStyle = System.Windows.Forms.BorderStyle.None; }
        public TextEdit OwnerEdit { get; }
        internal bool settingText;
        object editValue;
        public virtual object GetEditValue() => Text;
        /// <summary>
        /// ignoreMask is not used and no mask is ever applied in this stub, so any text can be
        /// typed. The DevExpress mask box formats and restricts input by Properties.Mask.
        /// </summary>
        public virtual void SetEditValue(object editValue, string displayText, bool ignoreMask)
        {
            this.editValue = editValue;
            settingText = true;
            try { if (Text != (displayText ?? "")) Text = displayText ?? ""; } finally { settingText = false; }
        }
        public virtual void OverrideDisplayText(string overrideText) { settingText = true; try { Text = overrideText ?? ""; } finally { settingText = false; } }
        public object EditValue => editValue;
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (!settingText && OwnerEdit != null) OwnerEdit.OnMaskBoxTextChanged();
        }
        protected override void OnKeyDown(KeyEventArgs e) { base.OnKeyDown(e); if (!e.Handled) OwnerEdit?.RaiseInnerKeyDown(e); }
        protected override void OnKeyPress(KeyPressEventArgs e) { base.OnKeyPress(e); if (!e.Handled) OwnerEdit?.RaiseInnerKeyPress(e); }
        protected override void OnKeyUp(KeyEventArgs e) { base.OnKeyUp(e); OwnerEdit?.RaiseInnerKeyUp(e); }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); if (e.Button == MouseButtons.Right && OwnerEdit != null) OwnerEdit.ShowTextMenu(e.Location); }
        public override ContextMenu ContextMenu { get => base.ContextMenu ?? emptyMenu; set => base.ContextMenu = value; }
        static readonly ContextMenu emptyMenu = new ContextMenu();
    }

    public partial class TextEdit : BaseEdit
    {
        protected internal TextBoxMaskBox maskBox;
        public TextEdit()
        {
            maskBox = CreateMaskBoxInstance();
            maskBox.Dock = DockStyle.Fill;
            Controls.Add(maskBox);
            BackColor = SystemColors.Window;
            Padding = new Padding(2);
            OnPropertiesChanged();
        }
        public override string EditorTypeName => "TextEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemTextEdit Properties => (RepositoryItemTextEdit)base.Properties;
        protected virtual TextBoxMaskBox CreateMaskBoxInstance() => new TextBoxMaskBox(this);
        internal void OnMaskBoxTextChanged()
        {
            var v = maskBox.GetEditValue();
            var e = new ConvertEditValueEventArgs(v);
            base.Properties.RaiseParseEditValue(this, e);
            SetValueFromInner(e.Handled ? e.Value : ParseText(e.Value));
        }
        /// <summary>Typed text to EditValue (a string unless the edit keeps numbers or dates).</summary>
        protected virtual object ParseText(object text) => text;
        protected internal override void UpdateDisplay()
        {
            if (maskBox == null) return;
            maskBox.SetEditValue(EditValue, base.Properties.GetDisplayText(EditValue), false);
        }
        protected internal override void OnPropertiesChanged()
        {
            if (maskBox == null) return;
            var p = base.Properties as RepositoryItemTextEdit;
            if (p != null)
            {
                maskBox.PasswordChar = p.UseSystemPasswordChar ? '•' : p.PasswordChar;
                maskBox.MaxLength = p.MaxLength > 0 ? p.MaxLength : 32767;
            }
            maskBox.ReadOnly = base.Properties.ReadOnly;
            UpdateDisplay();
        }
        internal void RaiseInnerKeyDown(KeyEventArgs e) => OnKeyDown(e);
        /// <summary>Right click in the text: a menu (Cut/Copy/Paste/Select all) that BeforeShowMenu may extend.</summary>
        internal void ShowTextMenu(Point pt)
        {
            var menu = new Utils.Menu.DXPopupMenu();
            menu.Items.Add(new Utils.Menu.DXMenuItem("Cut", (s, e) => maskBox.Cut()) { Enabled = !maskBox.ReadOnly && maskBox.SelectionLength > 0 });
            menu.Items.Add(new Utils.Menu.DXMenuItem("Copy", (s, e) => maskBox.Copy()) { Enabled = maskBox.SelectionLength > 0 });
            menu.Items.Add(new Utils.Menu.DXMenuItem("Paste", (s, e) => maskBox.Paste()) { Enabled = !maskBox.ReadOnly });
            menu.Items.Add(new Utils.Menu.DXMenuItem("Select All", (s, e) => maskBox.SelectAll()) { BeginGroup = true });
            var e2 = new BeforeShowMenuEventArgs(menu) { Location = pt };
            Properties.RaiseBeforeShowMenu(this, e2);
            if (menu.Items.VisibleItemCount > 0) menu.ShowPopup(maskBox, pt);
        }
        internal void RaiseInnerKeyPress(KeyPressEventArgs e) => OnKeyPress(e);
        internal void RaiseInnerKeyUp(KeyEventArgs e) => OnKeyUp(e);
        public override void SelectAll() => maskBox.SelectAll();
        public void Copy() => maskBox.Copy();
        public void Paste() => maskBox.Paste();
        public void Cut() => maskBox.Cut();
        public void Undo() => maskBox.Undo();
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); maskBox.Focus(); }
    }

    public partial class ButtonEdit : TextEdit
    {
        /// <summary>
        /// This single right-docked panel takes every visible button, IsLeft ones included, whereas
        /// DevExpress draws IsLeft buttons at the editor's left edge.
        /// </summary>
        readonly Panel buttonPanel = new Panel { Dock = DockStyle.Right, Width = 0, Margin = Padding.Empty, Padding = Padding.Empty };
        public ButtonEdit()
        {
            Controls.Add(buttonPanel);
            buttonPanel.SendToBack();
            Properties.Buttons.CollectionChanged += (s, e) => CreateButtons();
            CreateButtons();
        }
        public override string EditorTypeName => "ButtonEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;
        public event ButtonPressedEventHandler ButtonClick { add => Properties.ButtonClick += value; remove => Properties.ButtonClick -= value; }
        /// <summary>One small Button per visible EditorButton, at the right (or left) edge.</summary>
        protected internal void CreateButtons()
        {
            if (buttonPanel == null) return;
            buttonPanel.Controls.Clear();
            int x = 0;
            foreach (EditorButton b in Properties.Buttons)
            {
                if (!b.Visible) continue;
                var w = b.Width > 0 ? b.Width : Math.Max(18, b.Image != null ? b.Image.Width + 6 : TextRenderer.MeasureText(b.GlyphText, Control.DefaultFont).Width + 4);
                var btn = new Button { Text = b.Image == null ? b.GlyphText : "", Image = b.Image, Enabled = b.Enabled, Bounds = new Rectangle(x, 0, w, 18), Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left, Margin = Padding.Empty, Padding = Padding.Empty, FlatStyle = FlatStyle.Flat, Tag = b, TabStop = false, Font = new Font(Control.DefaultFont.FontFamily, 7f) };
                x += w;
                btn.FlatAppearance.BorderSize = 0;
                var eb = b;
                btn.Click += (s, e) => PerformClick(eb);
                buttonPanel.Controls.Add(btn);
            }
            buttonPanel.Width = x;
            foreach (Control c in buttonPanel.Controls) c.Height = Math.Max(18, buttonPanel.Height);
            // HideTextEditor: the text is shown but can't be typed (the box stays visible, read-only)
            if (maskBox != null && Properties.TextEditStyle == TextEditStyles.HideTextEditor) maskBox.ReadOnly = true;
        }
        public virtual void PerformClick(EditorButton button) { if (button != null && button.Enabled) OnClickButton(button); }
        protected virtual void OnClickButton(EditorButton button) { button.RaiseClick(this); Properties.RaiseButtonClick(this, new ButtonPressedEventArgs(button)); }
        public ViewInfo.ButtonEditViewInfo GetViewInfo() => new ViewInfo.ButtonEditViewInfo(Properties) { Bounds = ClientRectangle, EditValue = EditValue };
        protected internal override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            if (maskBox != null && base.Properties is RepositoryItemButtonEdit p && p.TextEditStyle == TextEditStyles.DisableTextEditor) maskBox.ReadOnly = true;
            CreateButtons();
        }
    }

    /// <summary>A ButtonEdit whose default button opens a drop-down (CreatePopupControl).</summary>
    public partial class PopupBaseEdit : ButtonEdit
    {
        PopupDropDown dropDown;
        /// <summary>Mono makes an open drop-down the target of every key and keeps it so when code closes it (only a click on an item or
        /// outside it frees the keyboard): the keys but Escape go on to the list in it, and closing it by code raises an item click too.</summary>
        sealed class PopupDropDown : ToolStripDropDown
        {
            internal void CloseByCode() { Close(); OnItemClicked(new ToolStripItemClickedEventArgs(null)); }
            protected override bool ProcessDialogKey(Keys keyData) => keyData == Keys.Escape && base.ProcessDialogKey(keyData);
        }
        public PopupBaseEdit() { }
        public override string EditorTypeName => "PopupBaseEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemPopupBase Properties => (RepositoryItemPopupBase)base.Properties;
        public event CancelEventHandler QueryPopUp { add => Properties.QueryPopUp += value; remove => Properties.QueryPopUp -= value; }
        public event EventHandler Popup { add => Properties.Popup += value; remove => Properties.Popup -= value; }
        public event ClosedEventHandler Closed { add => Properties.Closed += value; remove => Properties.Closed -= value; }
        protected override void OnClickButton(EditorButton button)
        {
            base.OnClickButton(button);
            if (button.IsDefaultButton || button.Kind == ButtonPredefines.Combo || button.Kind == ButtonPredefines.DropDown || button.Kind == ButtonPredefines.Down) ShowPopup();
        }
        /// <summary>The control shown in the drop-down; null for none.</summary>
        protected virtual Control CreatePopupControl() => null;
        /// <summary>Value chosen in the drop-down (called by the popup control).</summary>
        protected internal void AcceptPopupValue(object value) { EditValue = value; ClosePopup(); }
        /// <summary>The drop-down's form (sized like the drop-down; the drop-down itself is a ToolStripDropDown).</summary>
        public Popup.PopupBaseForm GetPopupEditForm() => popupForm ?? (popupForm = CreatePopupForm());
        Popup.PopupBaseForm PopupForm => GetPopupEditForm();
        Popup.PopupBaseForm popupForm;
        /// <summary>
        /// The drop-down that ShowPopup opens takes its size from its content, not from this form,
        /// so PopupFormSize does not size it in this stub, unlike DevExpress, where it sets the
        /// popup's size.
        /// </summary>
        protected virtual Popup.PopupBaseForm CreatePopupForm() => new Popup.PopupBaseForm { Size = new Size(Math.Max(Width, Properties.PopupFormSize.Width), Math.Max(150, Properties.PopupFormSize.Height)) };
        public virtual void ShowPopup()
        {
            if (Properties.ReadOnly) return;
            var c = new CancelEventArgs(); Properties.RaiseQueryPopUp(this, c); if (c.Cancel) return;
            Properties.RaiseBeforePopup(this, EventArgs.Empty);
            var content = CreatePopupControl();
            if (content == null) return;
            content.MinimumSize = new Size(Math.Max(Width, content.Width), content.Height);
            dropDown?.Dispose();
            dropDown = new PopupDropDown { AutoClose = true, Padding = Padding.Empty };
            // the host keeps the content's font, so a list shows all the rows it was sized for
            dropDown.Items.Add(new ToolStripControlHost(content) { Font = content.Font, Padding = Padding.Empty, Margin = Padding.Empty, AutoSize = true });
            dropDown.Closed += (s, e) => Properties.RaiseClosed(this, new ClosedEventArgs());
            dropDown.Show(this, new Point(0, Height));
            content.Focus();
            Properties.RaisePopup(this, EventArgs.Empty);
        }
        public virtual void ClosePopup() => dropDown?.CloseByCode();
        internal static ListBox MakeList(IEnumerable<object> items, Func<object, string> text, object current, Action<object> choose)
        {
            var lb = new ListBox { IntegralHeight = false, BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
            foreach (var i in items) lb.Items.Add(new ListEntry(i, text(i)));
            lb.Height = Math.Min(300, Math.Max(1, lb.Items.Count) * lb.ItemHeight + 4);
            for (int i = 0; i < lb.Items.Count; i++) if (Equals(((ListEntry)lb.Items[i]).Value, current)) lb.SelectedIndex = i;
            lb.Click += (s, e) => { if (lb.SelectedItem is ListEntry le) choose(le.Value); };
            lb.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter && lb.SelectedItem is ListEntry le) choose(le.Value); };
            return lb;
        }
        internal sealed class ListEntry { public ListEntry(object v, string t) { Value = v; Text = t; } public object Value; public string Text; public override string ToString() => Text; }
    }

    public partial class ComboBoxEdit : PopupBaseEdit
    {
        public ComboBoxEdit() { }
        public override string EditorTypeName => "ComboBoxEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemComboBox Properties => (RepositoryItemComboBox)base.Properties;
        protected override Control CreatePopupControl() => MakeList(Properties.Items.Cast<object>(), o => Properties.GetDisplayText(o), EditValue, AcceptPopupValue);
        public int SelectedIndex { get => Properties.Items.IndexOf(EditValue); set => EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value] : null; }
        public object SelectedItem { get => EditValue; set => EditValue = value; }
        public event EventHandler SelectedIndexChanged { add => Properties.SelectedIndexChanged += value; remove => Properties.SelectedIndexChanged -= value; }
        public event EventHandler SelectedValueChanged { add => Properties.SelectedValueChanged += value; remove => Properties.SelectedValueChanged -= value; }
        protected override void OnEditValueChanged() { base.OnEditValueChanged(); Properties.RaiseSelectedIndexChanged(this); }
    }

    public partial class LookUpEditBase : PopupBaseEdit
    {
        public LookUpEditBase()
        {
            // A key bound to an enum property goes back as that enum (enum lists hold the members' numbers).
            DataBindings.CollectionChanged += (s, e) =>
            {
                if (e.Action == CollectionChangeAction.Add && e.Element is Binding b)
                    b.Parse += (o, a) => { var t = Nullable.GetUnderlyingType(a.DesiredType) ?? a.DesiredType; if (t.IsEnum && a.Value != null && !(a.Value is DBNull || a.Value is string || t.IsInstanceOfType(a.Value))) a.Value = Enum.ToObject(t, a.Value); };
            };
        }
        public override string EditorTypeName => "LookUpEditBase";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemLookUpEditBase Properties => (RepositoryItemLookUpEditBase)base.Properties;
        /// <summary>
        /// The drop-down lists only each row's display text. Columns, ShowHeader and DropDownRows
        /// are not applied in this stub, while the DevExpress LookUpEdit shows a header and one
        /// column per visible LookUpColumnInfo.
        /// </summary>
        protected override Control CreatePopupControl() => MakeList(Properties.GetRows(), r => Properties.GetRowDisplayText(r), Properties.GetRowByKeyValue(EditValue), r => AcceptPopupValue(Properties.GetRowValue(r)));
        public object GetSelectedDataRow() => Properties.GetRowByKeyValue(EditValue);
        public object GetColumnValue(string fieldName) { var r = GetSelectedDataRow(); return r == null ? null : RepositoryItemLookUpEditBase.GetMember(r, fieldName); }
    }
    public partial class LookUpEdit : LookUpEditBase
    {
        public LookUpEdit() { }
        public new Popup.PopupLookUpEditForm GetPopupEditForm() => (Popup.PopupLookUpEditForm)base.GetPopupEditForm();
        protected override Popup.PopupBaseForm CreatePopupForm() => new Popup.PopupLookUpEditForm(this) { Size = new Size(Math.Max(Width, Properties.PopupWidth), Math.Max(150, Properties.DropDownRows * Math.Max(17, Properties.DropDownItemHeight))) };
        public override string EditorTypeName => "LookUpEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemLookUpEdit Properties => (RepositoryItemLookUpEdit)base.Properties;
    }
    public partial class GridLookUpEditBase : LookUpEditBase
    {
        public GridLookUpEditBase() { }
        public override string EditorTypeName => "GridLookUpEditBase";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemGridLookUpEditBase Properties => (RepositoryItemGridLookUpEditBase)base.Properties;
    }
    public partial class GridLookUpEdit : GridLookUpEditBase
    {
        public GridLookUpEdit() { }
        /// <summary>
        /// This form is sized but not shown: like every lookup in this stub, the drop-down is
        /// LookUpEditBase's plain list, so View and its columns play no part. DevExpress shows the
        /// grid view in the popup.
        /// </summary>
        protected override Popup.PopupBaseForm CreatePopupForm() => new Popup.PopupGridLookUpEditForm { Size = new Size(Math.Max(Width, Properties.PopupFormSize.Width), Math.Max(150, Properties.PopupFormSize.Height)) };
        public override string EditorTypeName => "GridLookUpEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemGridLookUpEdit Properties => (RepositoryItemGridLookUpEdit)base.Properties;
    }

    public partial class DateEdit : PopupBaseEdit
    {
        public DateEdit() { }
        public override string EditorTypeName => "DateEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemDateEdit Properties => (RepositoryItemDateEdit)base.Properties;
        public DateTime DateTime { get => EditValue is DateTime d ? d : DateTime.MinValue; set => EditValue = value; }
        protected override Control CreatePopupControl()
        {
            var cal = new MonthCalendar { MaxSelectionCount = 1 };
            if (EditValue is DateTime d && d >= cal.MinDate && d <= cal.MaxDate) cal.SetDate(d);
            cal.DateSelected += (s, e) => AcceptPopupValue(e.Start.Date);
            return cal;
        }
        protected override object ParseText(object text) => DateTime.TryParse(Convert.ToString(text), out var d) ? d : (string.IsNullOrEmpty(Convert.ToString(text)) ? null : EditValue);
    }

    public partial class MemoEdit : TextEdit
    {
        public MemoEdit() { maskBox.Multiline = true; maskBox.ScrollBars = ScrollBars.Vertical; maskBox.AcceptsReturn = true; Size = new Size(100, 96); }
        public override string EditorTypeName => "MemoEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)base.Properties;
        public string[] Lines { get => maskBox.Lines; set => EditValue = string.Join(Environment.NewLine, value ?? new string[0]); }
    }

    /// <summary>Shows the first line; the drop-down holds a multi-line box whose text becomes EditValue.</summary>
    public partial class MemoExEdit : PopupBaseEdit
    {
        public MemoExEdit() { }
        public override string EditorTypeName => "MemoExEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemMemoExEdit Properties => (RepositoryItemMemoExEdit)base.Properties;
        protected override Control CreatePopupControl()
        {
            var p = new Panel { Size = new Size(Math.Max(Width, 250), 160) };
            var tb = new TextBox { Multiline = true, ScrollBars = ScrollBars.Both, AcceptsReturn = true, Dock = DockStyle.Fill, Text = Convert.ToString(EditValue), ReadOnly = Properties.ReadOnly, WordWrap = Properties.WordWrap };
            var ok = new Button { Text = "OK", Dock = DockStyle.Bottom };
            ok.Click += (s, e) => AcceptPopupValue(tb.Text);
            p.Controls.Add(tb); p.Controls.Add(ok);
            return p;
        }
    }

    public partial class BaseSpinEdit : ButtonEdit
    {
        public BaseSpinEdit() { }
        public override string EditorTypeName => "BaseSpinEdit";
    }
    /// <summary>Numeric edit: EditValue is a decimal, changed by typing or by the spin buttons.</summary>
    public partial class SpinEdit : BaseSpinEdit
    {
        public SpinEdit()
        {
            base.EditValue = 0m;
            maskBox.KeyDown += (s, e) => { if (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down) { Spin(e.KeyCode == Keys.Up ? 1 : -1); e.Handled = true; } };
            maskBox.MouseWheel += (s, e) => Spin(Math.Sign(e.Delta));
        }
        void Spin(int sign) { if (!Properties.ReadOnly) Value += sign * Properties.Increment; }
        public override string EditorTypeName => "SpinEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemSpinEdit Properties => (RepositoryItemSpinEdit)base.Properties;
        public decimal Value { get { try { return Convert.ToDecimal(EditValue ?? 0m); } catch { return 0m; } } set => EditValue = value; }
        public override object EditValue { get => base.EditValue; set => base.EditValue = value == null || value is DBNull ? value : (object)Properties.Clamp(ToDec(value)); }
        static decimal ToDec(object v) { try { return Convert.ToDecimal(v, CultureInfo.CurrentCulture); } catch { return 0m; } }
        protected override object ParseText(object text) => decimal.TryParse(Convert.ToString(text), NumberStyles.Any, CultureInfo.CurrentCulture, out var d) ? d : EditValue;
        protected override void OnClickButton(EditorButton button)
        {
            base.OnClickButton(button);
            if (Properties.ReadOnly) return;
            if (button.Kind == ButtonPredefines.SpinUp || button.Kind == ButtonPredefines.Plus || button.Kind == ButtonPredefines.Up) Spin(1);
            else if (button.Kind == ButtonPredefines.SpinDown || button.Kind == ButtonPredefines.Minus || button.Kind == ButtonPredefines.Down) Spin(-1);
        }
    }

    public partial class TimeEdit : TextEdit { public TimeEdit() { } public override string EditorTypeName => "TimeEdit"; public new RepositoryItemTimeEdit Properties => (RepositoryItemTimeEdit)base.Properties; }

    /// <summary>Check box: EditValue is Properties.ValueChecked / ValueUnchecked.</summary>
    public partial class CheckEdit : BaseEdit
    {
        protected readonly CheckBox box = new CheckBox { Dock = DockStyle.Fill, AutoSize = false };
        public CheckEdit()
        {
            box.CheckedChanged += (s, e) => { if (!updating && !settingBox) SetValueFromInner(box.Checked ? Properties.ValueChecked : Properties.ValueUnchecked); };
            box.Click += (s, e) => OnClick(e);
            Controls.Add(box);
            base.EditValue = false;
            OnPropertiesChanged();
        }
        bool settingBox;
        public override string EditorTypeName => "CheckEdit";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemCheckEdit Properties => (RepositoryItemCheckEdit)base.Properties;
        public bool Checked { get => Equals(EditValue, Properties.ValueChecked) || (EditValue is bool b && b); set => EditValue = value ? Properties.ValueChecked : Properties.ValueUnchecked; }
        public event EventHandler CheckedChanged { add => Properties.CheckedChanged += value; remove => Properties.CheckedChanged -= value; }
        protected override void OnEditValueChanged() { base.OnEditValueChanged(); Properties.RaiseCheckedChanged(this); }
        protected internal override void UpdateDisplay() { if (box == null) return; settingBox = true; try { box.Checked = Checked; } finally { settingBox = false; } }
        protected internal override void OnPropertiesChanged() { if (box == null) return; box.Text = Properties.Caption; box.AutoCheck = !Properties.ReadOnly; UpdateDisplay(); }
        public override string Text { get => Properties.Caption; set => Properties.Caption = value; }
    }

    /// <summary>On/off switch: a CheckBox showing OnText/OffText; EditValue is a Boolean.</summary>
    public partial class ToggleSwitch : CheckEdit
    {
        public ToggleSwitch() { }
        public override string EditorTypeName => "ToggleSwitch";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemToggleSwitch Properties => (RepositoryItemToggleSwitch)base.Properties;
        public bool IsOn { get => Checked; set => Checked = value; }
        protected internal override void UpdateDisplay() { base.UpdateDisplay(); if (box != null && base.Properties is RepositoryItemToggleSwitch p) box.Text = IsOn ? p.OnText : p.OffText; }
        protected internal override void OnPropertiesChanged() { base.OnPropertiesChanged(); UpdateDisplay(); }
    }

    /// <summary>Radio buttons from Properties.Items; EditValue is the chosen item's Value.</summary>
    public partial class RadioGroup : BaseEdit
    {
        readonly FlowLayoutPanel panel = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true };
        public RadioGroup() { Controls.Add(panel); Properties.Items.CollectionChanged += (s, e) => OnPropertiesChanged(); }
        public override string EditorTypeName => "RadioGroup";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemRadioGroup Properties => (RepositoryItemRadioGroup)base.Properties;
        public int SelectedIndex { get { for (int i = 0; i < Properties.Items.Count; i++) if (Equals(Properties.Items[i].Value, EditValue)) return i; return -1; } set => EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value].Value : null; }
        public event EventHandler SelectedIndexChanged { add => Properties.SelectedIndexChanged += value; remove => Properties.SelectedIndexChanged -= value; }
        protected override void OnEditValueChanged() { base.OnEditValueChanged(); Properties.RaiseSelectedIndexChanged(this); }
        protected internal override void OnPropertiesChanged()
        {
            if (panel == null) return;
            panel.Controls.Clear();
            panel.FlowDirection = Properties.Columns == 1 ? FlowDirection.TopDown : FlowDirection.LeftToRight;
            panel.WrapContents = panel.AutoScroll = Properties.Columns != 1; // one column: the items one below the other, as tight as the control's height
            foreach (RadioGroupItem it in Properties.Items)
            {
                var rb = new RadioButton { Text = it.Description, AutoSize = true, Tag = it, Enabled = it.Enabled && !Properties.ReadOnly, Margin = new Padding(3, 2, 3, 2) };
                var item = it;
                rb.CheckedChanged += (s, e) => { if (rb.Checked && !updating) SetValueFromInner(item.Value); };
                panel.Controls.Add(rb);
            }
            MinimumSize = new Size(panel.GetPreferredSize(Size.Empty).Width, 0); // its options side by side (or one below the other) need that width
            UpdateDisplay();
        }
        protected internal override void UpdateDisplay()
        {
            if (panel == null) return;
            updating = true;
            try { foreach (RadioButton rb in panel.Controls) rb.Checked = Equals(((RadioGroupItem)rb.Tag).Value, EditValue); } finally { updating = false; }
        }
    }

    public partial class SearchControl : ButtonEdit
    {
        public SearchControl() { }
        public override string EditorTypeName => "SearchControl";
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemSearchControl Properties => (RepositoryItemSearchControl)base.Properties;
        /// <summary>
        /// Client is only stored here, so typing filters nothing; the DevExpress SearchControl
        /// applies its text as a find filter to the client control.
        /// </summary>
        public object Client { get => Properties.Client; set => Properties.Client = value; }
    }

    public partial class LabelControl : Label
    {
        public LabelControl() { AutoSize = true; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public new LabelAutoSizeMode AutoSizeMode { get => autoSizeMode; set { autoSizeMode = value; AutoSize = value != LabelAutoSizeMode.None; } }
        LabelAutoSizeMode autoSizeMode;
        public IStyleController StyleController { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        protected override void OnPaint(PaintEventArgs e) { ApplyAppearance(); base.OnPaint(e); }
        void ApplyAppearance()
        {
            if (Appearance.Options.UseFont && Font != Appearance.Font) Font = Appearance.Font;
            if (Appearance.Options.UseForeColor && ForeColor != Appearance.ForeColor) ForeColor = Appearance.ForeColor;
            var h = Appearance.TextOptions.HAlignment;
            TextAlign = h == HorzAlignment.Center ? ContentAlignment.MiddleCenter : h == HorzAlignment.Far ? ContentAlignment.MiddleRight : ContentAlignment.MiddleLeft;
        }
        protected override void OnCreateControl() { base.OnCreateControl(); ApplyAppearance(); }
    }

    public partial class SimpleButton : Button
    {
        public SimpleButton() { }
        public SimpleButtonImageOptions ImageOptions { get; } = new SimpleButtonImageOptions();
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public IStyleController StyleController { get; set; }
        public bool AutoWidthInLayoutControl { get; set; }
        public bool AllowFocus { get; set; } = true;
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
        public ButtonPaintStyles PaintStyle { get; set; }
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            if (Image == null && ImageOptions.Image != null) { Image = ImageOptions.Image; ImageAlign = ContentAlignment.MiddleLeft; TextImageRelation = TextImageRelation.ImageBeforeText; }
            if (Appearance.Options.UseFont) Font = Appearance.Font;
            if (Appearance.Options.UseBackColor) BackColor = Appearance.BackColor;
            if (Appearance.Options.UseForeColor) ForeColor = Appearance.ForeColor;
        }
    }
    public enum ButtonPaintStyles { Default, Standard, Light }
    public partial class CheckButton : SimpleButton
    {
        bool check;
        public bool Checked { get => check; set { check = value; FlatStyle = value ? FlatStyle.Flat : FlatStyle.Standard; CheckedChanged?.Invoke(this, EventArgs.Empty); } }
        public event EventHandler CheckedChanged;
        protected override void OnClick(EventArgs e) { Checked = !Checked; base.OnClick(e); }
    }

    public partial class ListBoxControl : ListBox, ISupportInitialize
    {
        public ListBoxControl() { IntegralHeight = false; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public IStyleController StyleController { get; set; }
        public bool ItemAutoHeight { get; set; }
        public object GetItem(int index) => index >= 0 && index < Items.Count ? Items[index] : null;
        public void BeginInit() { }
        public void EndInit() { }
        protected override void OnCreateControl() { base.OnCreateControl(); if (Appearance.Options.UseFont) Font = Appearance.Font; }
    }
    public partial class CheckedListBoxControl : CheckedListBox, ISupportInitialize
    {
        public CheckedListBoxControl() { IntegralHeight = false; CheckOnClick = true; }
        /// <summary>
        /// CheckMember is only stored in this stub, and check states come from clicks alone.
        /// DevExpress takes each item's check state from this data source field.
        /// </summary>
        public string CheckMember { get; set; } = "";
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public IStyleController StyleController { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public partial class XtraForm : Form, ISupportInitialize
    {
        public XtraForm() { }
        public LookAndFeel.UserLookAndFeel LookAndFeel => lookAndFeel ?? (lookAndFeel = new LookAndFeel.UserLookAndFeel(this));
        LookAndFeel.UserLookAndFeel lookAndFeel;
        public FormIconOptions IconOptions => iconOptions ?? (iconOptions = new FormIconOptions());
        FormIconOptions iconOptions;
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public Skins.XtraForm.FormPainter FormPainter => formPainter ?? (formPainter = CreateFormBorderPainter());
        Skins.XtraForm.FormPainter formPainter;
        protected virtual Skins.XtraForm.FormPainter CreateFormBorderPainter() => new Skins.XtraForm.FormPainter(this, LookAndFeel);
        protected override void OnLoad(EventArgs e)
        {
            if (iconOptions?.Icon != null) Icon = iconOptions.Icon;
            if (Appearance.Options.UseFont) Font = Appearance.Font;
            base.OnLoad(e);
        }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public partial class XtraUserControl : UserControl
    {
        public XtraUserControl() { }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public SuperToolTip SuperTip { get; set; }
    }

    public enum MessageBeepSound { None, Default, Information, Warning, Error, Question }
    public partial class XtraMessageBoxArgs
    {
        public XtraMessageBoxArgs() { }
        public XtraMessageBoxArgs(IWin32Window owner, string text, string caption) { Owner = owner; Text = text; Caption = caption; }
        /// <summary>
        /// allowHtml and beep are dropped in this stub, and lookAndFeel is only stored. The
        /// DevExpress args keep them to render HTML text and play the sound.
        /// </summary>
        public XtraMessageBoxArgs(LookAndFeel.UserLookAndFeel lookAndFeel, IWin32Window owner, string text, string caption, DialogResult[] buttons, Icon icon, MessageBoxDefaultButton defaultButton, DefaultBoolean allowHtml, MessageBeepSound beep)
        { LookAndFeel = lookAndFeel; Owner = owner; Text = text; Caption = caption; Buttons = buttons; Icon = icon; DefaultButtonIndex = (int)defaultButton >> 8; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; set; }
        public IWin32Window Owner { get; set; }
        public string Text { get; set; }
        public string Caption { get; set; }
        public DialogResult[] Buttons { get; set; } = { DialogResult.OK };
        public Icon Icon { get; set; }
        public int DefaultButtonIndex { get; set; }
    }

    /// <summary>Message box: icon, text and one SimpleButton per DialogResult in the args.</summary>
    public partial class XtraMessageBoxForm : XtraForm
    {
        public XtraMessageBoxForm() { }
        public XtraMessageBoxArgs Message { get; private set; }
        protected SimpleButton[] Buttons { get; private set; } = new SimpleButton[0];
        public DialogResult ShowMessageBoxDialog(XtraMessageBoxArgs message)
        {
            Message = message;
            Text = message.Caption ?? "";
            FormBorderStyle = FormBorderStyle.FixedDialog; MaximizeBox = MinimizeBox = false; StartPosition = FormStartPosition.CenterParent;
            ShowIcon = false; AutoSize = true; AutoSizeMode = AutoSizeMode.GrowAndShrink; Padding = new Padding(12);
            var table = new TableLayoutPanel { AutoSize = true, ColumnCount = 2, Dock = DockStyle.Fill };
            if (message.Icon != null) table.Controls.Add(new PictureBox { Image = message.Icon.ToBitmap(), SizeMode = PictureBoxSizeMode.AutoSize }, 0, 0);
            table.Controls.Add(new Label { Text = message.Text ?? "", AutoSize = true, MaximumSize = new Size(600, 0), Margin = new Padding(8) }, 1, 0);
            CreateButtons();
            var flow = new FlowLayoutPanel { AutoSize = true, WrapContents = false, FlowDirection = FlowDirection.LeftToRight, Anchor = AnchorStyles.Right };
            foreach (var b in Buttons) flow.Controls.Add(b);
            table.Controls.Add(flow, 0, 1); table.SetColumnSpan(flow, 2);
            Controls.Add(table);
            if (Buttons.Length > 0)
            {
                var def = Buttons[Math.Min(Math.Max(0, message.DefaultButtonIndex), Buttons.Length - 1)];
                AcceptButton = def; ActiveControl = def;
                var cancel = Buttons.FirstOrDefault(b => b.DialogResult == DialogResult.Cancel) ?? (Buttons.Length == 1 ? Buttons[0] : null);
                if (cancel != null) CancelButton = cancel;
            }
            return DoShowDialog(message.Owner);
        }
        protected virtual void CreateButtons()
        {
            Buttons = (Message?.Buttons ?? new[] { DialogResult.OK }).Select(r => new SimpleButton { Text = Localizer.Active.GetLocalizedString(r), DialogResult = r, AutoSize = true, MinimumSize = new Size(75, 23) }).ToArray();
        }
        protected virtual DialogResult DoShowDialog(IWin32Window owner) => owner == null ? ShowDialog() : ShowDialog(owner);
    }

    /// <summary>Button texts of the message box (the stand-in's own, English-neutral words).</summary>
    public partial class Localizer
    {
        public static Localizer Active { get; set; } = new Localizer();
        public virtual string GetLocalizedString(StringId id)
        {
            switch (id)
            {
                case StringId.XtraMessageBoxOkButtonText: return "OK";
                case StringId.XtraMessageBoxCancelButtonText: return "Cancel";
                case StringId.XtraMessageBoxYesButtonText: return "&Yes";
                case StringId.XtraMessageBoxNoButtonText: return "&No";
                case StringId.XtraMessageBoxAbortButtonText: return "&Abort";
                case StringId.XtraMessageBoxRetryButtonText: return "&Retry";
                case StringId.XtraMessageBoxIgnoreButtonText: return "&Ignore";
                default: return id.ToString();
            }
        }
        internal string GetLocalizedString(DialogResult r)
        {
            switch (r)
            {
                case DialogResult.OK: return GetLocalizedString(StringId.XtraMessageBoxOkButtonText);
                case DialogResult.Cancel: return GetLocalizedString(StringId.XtraMessageBoxCancelButtonText);
                case DialogResult.Yes: return GetLocalizedString(StringId.XtraMessageBoxYesButtonText);
                case DialogResult.No: return GetLocalizedString(StringId.XtraMessageBoxNoButtonText);
                case DialogResult.Abort: return GetLocalizedString(StringId.XtraMessageBoxAbortButtonText);
                case DialogResult.Retry: return GetLocalizedString(StringId.XtraMessageBoxRetryButtonText);
                case DialogResult.Ignore: return GetLocalizedString(StringId.XtraMessageBoxIgnoreButtonText);
                default: return r.ToString();
            }
        }
    }
    public enum StringId
    {
        XtraMessageBoxOkButtonText, XtraMessageBoxCancelButtonText, XtraMessageBoxYesButtonText, XtraMessageBoxNoButtonText,
        XtraMessageBoxAbortButtonText, XtraMessageBoxRetryButtonText, XtraMessageBoxIgnoreButtonText,
    }

    public partial class ControlNavigatorButtons { }
    /// <summary>Navigator buttons (first/previous/next/last/append/remove) acting on the owning grid's main view.</summary>
    public partial class ControlNavigator : Control
    {
        readonly FlowLayoutPanel panel = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false };
        public ControlNavigator() { Height = 24; Controls.Add(panel); }
        public ControlNavigatorButtons Buttons { get; } = new ControlNavigatorButtons();
        public Control Owner { get; set; }
        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); if (Visible) BuildButtons(); }
        void BuildButtons()
        {
            panel.Controls.Clear();
            // PrevPage, NextPage, Edit and CustomButtons get no button in this stub even when
            // visible, whereas the DevExpress navigator draws them too.
            var texts = new Dictionary<NavigatorButtonType, string> { { NavigatorButtonType.First, "|◄" }, { NavigatorButtonType.Prev, "◄" }, { NavigatorButtonType.Next, "►" }, { NavigatorButtonType.Last, "►|" }, { NavigatorButtonType.Append, "+" }, { NavigatorButtonType.Remove, "−" }, { NavigatorButtonType.EndEdit, "✓" }, { NavigatorButtonType.CancelEdit, "✕" } };
            foreach (var b in Buttons.All)
            {
                if (!b.Visible || !texts.ContainsKey(b.ButtonType)) continue;
                var nb = b;
                var btn = new Button { Text = texts[b.ButtonType], Width = 28, Height = 20, Enabled = b.Enabled, Margin = new Padding(1), FlatStyle = FlatStyle.Flat };
                btn.Click += (s, e) => Act(nb.ButtonType);
                panel.Controls.Add(btn);
            }
        }
        void Act(NavigatorButtonType t)
        {
            var v = (Owner as XtraGrid.GridControl)?.MainView as XtraGrid.Views.Base.ColumnView;
            if (v == null) return;
            switch (t)
            {
                case NavigatorButtonType.First: v.MoveFirst(); break;
                case NavigatorButtonType.Prev: v.MovePrev(); break;
                case NavigatorButtonType.Next: v.MoveNext(); break;
                case NavigatorButtonType.Last: v.MoveLast(); break;
                case NavigatorButtonType.Append: v.AddNewRow(); break;
                case NavigatorButtonType.Remove: v.DeleteSelectedRows(); break;
                case NavigatorButtonType.EndEdit: v.UpdateCurrentRow(); break;
                case NavigatorButtonType.CancelEdit: v.CancelUpdateCurrentRow(); break;
            }
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Ellipsis, Glyph, Close, Right, Left, Up, Down, OK, Plus, Minus, Redo, Undo, Delete, Clear, Combo, DropDown, SpinUp, SpinDown, SpinRight, SpinLeft, Search, Separator }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum BorderStyles { Default, NoBorder, Simple, Flat, UltraFlat }
    public enum EditValueChangedFiringMode { Default }
    public enum BestFitMode { None, BestFit }
    // ImageLocation: see DevExpress.XtraEditors (DorraLor.Reports names it there).

    public partial class EditorButtonImageOptions : ImageOptionsBase { public ImageLocation Location { get; set; } }

    public partial class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public EditorButton(ButtonPredefines kind, string caption) : this(kind) { Caption = caption; }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, EditorButtonImageOptions imageOptions, KeyShortcut shortcut,
            SerializableAppearanceObject appearance, SerializableAppearanceObject appearanceHovered, SerializableAppearanceObject appearancePressed, SerializableAppearanceObject appearanceDisabled,
            string toolTip, object tag, SuperToolTip superTip, ToolTipAnchor toolTipAnchor)
        {
            Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; Shortcut = shortcut; ToolTip = toolTip; Tag = tag; SuperTip = superTip;
            if (imageOptions != null) { ImageOptions.Image = imageOptions.Image; ImageOptions.SvgImage = imageOptions.SvgImage; }
        }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; } = "";
        public int Width { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool IsLeft { get; set; }
        public bool IsDefaultButton { get; set; }
        public object Tag { get; set; }
        public string ToolTip { get; set; } = "";
        public SuperToolTip SuperTip { get; set; }
        /// <summary>
        /// Shortcut is only stored; no key press clicks the button in this stub, unlike DevExpress,
        /// where pressing the shortcut clicks it.
        /// </summary>
        public KeyShortcut Shortcut { get; set; } = KeyShortcut.Empty;
        public EditorButtonImageOptions ImageOptions { get; } = new EditorButtonImageOptions();
        public Image Image { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public AppearanceObject Appearance { get; } = new SerializableAppearanceObject();
        public EditorButtonCollection Collection { get; internal set; }
        public int Index => Collection?.IndexOf(this) ?? -1;
        public event EventHandler Click;
        internal void RaiseClick(object sender) => Click?.Invoke(sender, EventArgs.Empty);
        internal string GlyphText
        {
            get
            {
                if (!string.IsNullOrEmpty(Caption) && (Kind == ButtonPredefines.Glyph)) return Caption.Length > 12 ? "…" : Caption;
                switch (Kind)
                {
                    case ButtonPredefines.Ellipsis: return "...";
                    case ButtonPredefines.Combo: case ButtonPredefines.DropDown: case ButtonPredefines.Down: case ButtonPredefines.SpinDown: return "▼";
                    case ButtonPredefines.Up: case ButtonPredefines.SpinUp: return "▲";
                    case ButtonPredefines.Close: case ButtonPredefines.Delete: case ButtonPredefines.Clear: return "✕";
                    case ButtonPredefines.Plus: return "+";
                    case ButtonPredefines.Minus: return "-";
                    case ButtonPredefines.OK: return "✓";
                    case ButtonPredefines.Left: case ButtonPredefines.SpinLeft: return "◄";
                    case ButtonPredefines.Right: case ButtonPredefines.SpinRight: return "►";
                    case ButtonPredefines.Search: return "⌕";
                    case ButtonPredefines.Redo: return "↻";
                    default: return string.IsNullOrEmpty(Caption) ? "□" : Caption;
                }
            }
        }
    }

    public partial class EditorButtonCollection : CollectionBase
    {
        public event CollectionChangeEventHandler CollectionChanged;
        void Changed() => CollectionChanged?.Invoke(this, new CollectionChangeEventArgs(CollectionChangeAction.Refresh, null));
        public EditorButton this[int index] => (EditorButton)List[index];
        public int Add(EditorButton button) { button.Collection = this; var i = List.Add(button); Changed(); return i; }
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) { b.Collection = this; List.Add(b); } Changed(); }
        public void Insert(int index, EditorButton button) { button.Collection = this; List.Insert(index, button); Changed(); }
        public void Remove(EditorButton button) { List.Remove(button); Changed(); }
        public int IndexOf(EditorButton button) => List.IndexOf(button);
        public bool Contains(EditorButton button) => List.Contains(button);
        protected override void OnClearComplete() => Changed();
        protected override void OnRemoveComplete(int index, object value) => Changed();
    }

    public partial class ButtonPressedEventArgs : EventArgs { public ButtonPressedEventArgs(EditorButton button) { Button = button; } public EditorButton Button { get; } }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    public partial class ConvertEditValueEventArgs : EventArgs
    {
        public ConvertEditValueEventArgs(object value) { Value = value; }
        public object Value { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void ConvertEditValueEventHandler(object sender, ConvertEditValueEventArgs e);


    public partial class ClosedEventArgs : EventArgs { }
    public delegate void ClosedEventHandler(object sender, ClosedEventArgs e);

    public partial class BeforeShowMenuEventArgs : EventArgs
    {
        public BeforeShowMenuEventArgs(Utils.Menu.DXPopupMenu menu) { Menu = menu; }
        public Utils.Menu.DXPopupMenu Menu { get; }
        public Point Location { get; set; }
    }
    public delegate void BeforeShowMenuEventHandler(object sender, BeforeShowMenuEventArgs e);

    public partial class ComboBoxItemCollection : CollectionBase
    {
        public event CollectionChangeEventHandler CollectionChanged;
        public object this[int index] { get => List[index]; set => List[index] = value; }
        public int Add(object item) { var i = List.Add(item); CollectionChanged?.Invoke(this, null); return i; }
        public void AddRange(object[] items) { foreach (var i in items) List.Add(i); CollectionChanged?.Invoke(this, null); }
        public void AddRange(ICollection items) { foreach (var i in items) List.Add(i); CollectionChanged?.Invoke(this, null); }
        public void Insert(int index, object item) => List.Insert(index, item);
        public void Remove(object item) => List.Remove(item);
        public int IndexOf(object item) => List.IndexOf(item);
        public bool Contains(object item) => List.Contains(item);
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing in this stub, so each Add and AddRange in between
        /// still raises CollectionChanged. DevExpress holds change notifications until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }

    public partial class LookUpColumnInfo
    {
        public LookUpColumnInfo() { }
        public LookUpColumnInfo(string fieldName) { FieldName = fieldName; }
        public LookUpColumnInfo(string fieldName, string caption) : this(fieldName) { Caption = caption; }
        public LookUpColumnInfo(string fieldName, int width) : this(fieldName) { Width = width; }
        public LookUpColumnInfo(string fieldName, string caption, int width) : this(fieldName, caption) { Width = width; }
        public LookUpColumnInfo(string fieldName, string caption, int width, FormatType formatType, string formatString, bool visible, HorzAlignment alignment)
            : this(fieldName, caption, width) { FormatType = formatType; FormatString = formatString; Visible = visible; Alignment = alignment; }
        public string FieldName { get; set; } = "";
        public string Caption { get; set; } = "";
        public int Width { get; set; } = 20;
        public bool Visible { get; set; } = true;
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public HorzAlignment Alignment { get; set; }
        public Data.ColumnSortOrder SortOrder { get; set; }
        public DefaultBoolean AllowSort { get; set; }
    }
    public partial class LookUpColumnInfoCollection : CollectionBase
    {
        public LookUpColumnInfo this[int index] => (LookUpColumnInfo)List[index];
        public LookUpColumnInfo this[string fieldName] => InnerList.Cast<LookUpColumnInfo>().FirstOrDefault(c => c.FieldName == fieldName);
        public int Add(LookUpColumnInfo column) => List.Add(column);
        public void AddRange(LookUpColumnInfo[] columns) { foreach (var c in columns) List.Add(c); }
    }

    public partial class RadioGroupItem
    {
        public RadioGroupItem() { }
        public RadioGroupItem(object value, string description) { Value = value; Description = description; }
        public RadioGroupItem(object value, string description, bool enabled) : this(value, description) { Enabled = enabled; }
        public RadioGroupItem(object value, string description, bool enabled, object tag) : this(value, description, enabled) { Tag = tag; }
        public object Value { get; set; }
        public string Description { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
    }
    public partial class RadioGroupItemCollection : CollectionBase
    {
        public event CollectionChangeEventHandler CollectionChanged;
        public RadioGroupItem this[int index] => (RadioGroupItem)List[index];
        public int Add(RadioGroupItem item) { var i = List.Add(item); CollectionChanged?.Invoke(this, null); return i; }
        public void AddRange(RadioGroupItem[] items) { foreach (var i in items) List.Add(i); CollectionChanged?.Invoke(this, null); }
        protected override void OnClearComplete() => CollectionChanged?.Invoke(this, null);
    }
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom, TimeSpan }
    public partial class MaskProperties
    {
        public MaskType MaskType { get; set; }
        public string EditMask { get; set; } = "";
        public bool UseMaskAsDisplayFormat { get; set; }
        public char PlaceHolder { get; set; } = '_';
        public AutoCompleteType AutoComplete { get; set; }
    }
    public enum AutoCompleteType { Default, None, Optimistic }
    public partial class MaskSettings
    {
        readonly Dictionary<string, object> values = new Dictionary<string, object>();
        public void Set(string name, object value) => values[name] = value;
        public object Get(string name) => values.TryGetValue(name, out var v) ? v : null;
        public bool UseMaskAsDisplayFormat { get; set; }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    using DevExpress.XtraEditors.Mask;

    /// <summary>The settings of an edit (also used as an in-place editor template by grids and trees).</summary>
    [DesignTimeVisible(false)]
    public partial class RepositoryItem : Component, ISupportInitialize
    {
        public RepositoryItem() { }
        BaseEdit ownerEdit;
        public BaseEdit OwnerEdit => ownerEdit;
        internal void SetOwnerEdit(BaseEdit edit) => ownerEdit = edit;
        public virtual string EditorTypeName => "BaseEdit";
        public string Name { get; set; } = "";
        public object Tag { get; set; }
        bool readOnly;
        public virtual bool ReadOnly { get => readOnly; set { readOnly = value; OnPropertiesChanged(); } }
        public bool Enabled { get; set; } = true;
        public bool AutoHeight { get; set; } = true;
        public bool AllowFocused { get; set; } = true;
        public virtual string NullText { get; set; } = "";
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public BorderStyles BorderStyle { get; set; }
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
        public DefaultBoolean AllowHtmlDraw { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
        public bool IsLoading { get; private set; }
        public virtual void BeginInit() { IsLoading = true; }
        public virtual void EndInit() { IsLoading = false; OnPropertiesChanged(); }
        /// <summary>
        /// BeginUpdate does not lock anything in this stub: setters such as ReadOnly still call the
        /// owner's OnPropertiesChanged at once, and EndUpdate only adds one more refresh. In
        /// DevExpress, visual updates wait until EndUpdate.
        /// </summary>
        public virtual void BeginUpdate() { }
        public virtual void EndUpdate() { OnPropertiesChanged(); }
        protected internal virtual void OnPropertiesChanged() { if (!IsLoading) ownerEdit?.OnPropertiesChanged(); }

        /// <summary>Copies the settings and handlers of item.</summary>
        public virtual void Assign(RepositoryItem item)
        {
            if (item == null) return;
            readOnly = item.readOnly; Enabled = item.Enabled; AutoHeight = item.AutoHeight; NullText = item.NullText; Name = item.Name; Tag = item.Tag;
            DisplayFormat.Assign(item.DisplayFormat); EditFormat.Assign(item.EditFormat); BorderStyle = item.BorderStyle; AllowHtmlDraw = item.AllowHtmlDraw;
            Appearance.Assign(item.Appearance);
            Events.AddHandlers(item.Events);
        }
        /// <summary>A new editor of this item's kind, with a copy of these settings.</summary>
        public virtual BaseEdit CreateEditor()
        {
            var edit = EditorRegistrationInfo.Default.CreateEditor(EditorTypeName, this);
            edit.Properties.Assign(this);
            return edit;
        }
        public virtual RepositoryItem Clone() { var r = (RepositoryItem)Activator.CreateInstance(GetType()); r.Assign(this); return r; }

        public virtual string GetDisplayText(object editValue) => GetDisplayText(DisplayFormat, editValue);
        public virtual string GetDisplayText(FormatInfo format, object editValue)
        {
            var e = new ConvertEditValueEventArgs(editValue);
            RaiseFormatEditValue(ownerEdit ?? (object)this, e);
            var v = e.Handled ? e.Value : editValue;
            return v == null || v is DBNull ? NullText ?? "" : (format ?? DisplayFormat).GetDisplayText(v);
        }

        internal static readonly object evEditValueChanged = new object(), evFormat = new object(), evParse = new object(),
            evValidating = new object(), evClick = new object(), evDoubleClick = new object(), evKeyDown = new object(), evMouseDown = new object(), evEnter = new object(), evLeave = new object();
        public event EventHandler EditValueChanged { add => Events.AddHandler(evEditValueChanged, value); remove => Events.RemoveHandler(evEditValueChanged, value); }
        public event ConvertEditValueEventHandler FormatEditValue { add => Events.AddHandler(evFormat, value); remove => Events.RemoveHandler(evFormat, value); }
        public event ConvertEditValueEventHandler ParseEditValue { add => Events.AddHandler(evParse, value); remove => Events.RemoveHandler(evParse, value); }
        public event CancelEventHandler Validating { add => Events.AddHandler(evValidating, value); remove => Events.RemoveHandler(evValidating, value); }
        public event EventHandler Click { add => Events.AddHandler(evClick, value); remove => Events.RemoveHandler(evClick, value); }
        public event EventHandler DoubleClick { add => Events.AddHandler(evDoubleClick, value); remove => Events.RemoveHandler(evDoubleClick, value); }
        public event KeyEventHandler KeyDown { add => Events.AddHandler(evKeyDown, value); remove => Events.RemoveHandler(evKeyDown, value); }
        public event MouseEventHandler MouseDown { add => Events.AddHandler(evMouseDown, value); remove => Events.RemoveHandler(evMouseDown, value); }
        public event EventHandler Enter { add => Events.AddHandler(evEnter, value); remove => Events.RemoveHandler(evEnter, value); }
        public event EventHandler Leave { add => Events.AddHandler(evLeave, value); remove => Events.RemoveHandler(evLeave, value); }
        protected internal void RaiseEditValueChanged(object sender, EventArgs e) => (Events[evEditValueChanged] as EventHandler)?.Invoke(sender, e);
        protected internal void RaiseFormatEditValue(object sender, ConvertEditValueEventArgs e) => (Events[evFormat] as ConvertEditValueEventHandler)?.Invoke(sender, e);
        protected internal void RaiseParseEditValue(object sender, ConvertEditValueEventArgs e) => (Events[evParse] as ConvertEditValueEventHandler)?.Invoke(sender, e);
        internal void Raise<T>(object key, object sender, T e) where T : EventArgs => (Events[key] as Delegate)?.DynamicInvoke(sender, e);
    }

    public partial class RepositoryItemTextEdit : RepositoryItem
    {
        char passwordChar;
        public override string EditorTypeName => "TextEdit";
        public char PasswordChar { get => passwordChar; set { passwordChar = value; OnPropertiesChanged(); } }
        public bool UseSystemPasswordChar { get; set; }
        public int MaxLength { get; set; }
        /// <summary>
        /// ValidateOnEnterKey is stored and copied by Assign but nothing reads it in this stub, so
        /// Enter does not validate. In DevExpress, Enter then validates the editor.
        /// </summary>
        public bool ValidateOnEnterKey { get; set; }
        public MaskProperties Mask { get; } = new MaskProperties();
        public MaskSettings MaskSettings { get; } = new MaskSettings();
        public string EditMask { get => Mask.EditMask; set => Mask.EditMask = value ?? ""; }
        public DefaultBoolean AllowNullInput { get; set; }
        internal static readonly object evBeforeShowMenu = new object();
        public event BeforeShowMenuEventHandler BeforeShowMenu { add => Events.AddHandler(evBeforeShowMenu, value); remove => Events.RemoveHandler(evBeforeShowMenu, value); }
        internal void RaiseBeforeShowMenu(object s, BeforeShowMenuEventArgs e) => (Events[evBeforeShowMenu] as BeforeShowMenuEventHandler)?.Invoke(s, e);
        public bool UseMaskAsDisplayFormat { get; set; }
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            if (item is RepositoryItemTextEdit t) { passwordChar = t.PasswordChar; UseSystemPasswordChar = t.UseSystemPasswordChar; MaxLength = t.MaxLength; ValidateOnEnterKey = t.ValidateOnEnterKey; Mask.MaskType = t.Mask.MaskType; Mask.EditMask = t.Mask.EditMask; }
        }
    }

    public partial class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        bool defaultCreated;
        public RepositoryItemButtonEdit() { CreateDefaultButton(); defaultCreated = true; }
        public override string EditorTypeName => "ButtonEdit";
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get => textEditStyle; set { textEditStyle = value; OnPropertiesChanged(); } }
        TextEditStyles textEditStyle;
        /// <summary>Adds the button(s) an item of this kind starts with.</summary>
        public virtual void CreateDefaultButton() => Buttons.Add(new EditorButton(ButtonPredefines.Ellipsis) { IsDefaultButton = true });
        /// <summary>Designer code adds its own button list; the default one goes then.</summary>
        public override void BeginInit() { base.BeginInit(); if (defaultCreated) { Buttons.Clear(); defaultCreated = false; } }
        public override void EndInit() { if (Buttons.Count == 0) CreateDefaultButton(); base.EndInit(); }
        internal static readonly object evButtonClick = new object();
        public event ButtonPressedEventHandler ButtonClick { add => Events.AddHandler(evButtonClick, value); remove => Events.RemoveHandler(evButtonClick, value); }
        protected internal void RaiseButtonClick(object sender, ButtonPressedEventArgs e) => (Events[evButtonClick] as ButtonPressedEventHandler)?.Invoke(sender, e);
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            if (item is RepositoryItemButtonEdit b && !ReferenceEquals(b, this))
            {
                textEditStyle = b.TextEditStyle;
                Buttons.Clear();
                foreach (EditorButton eb in b.Buttons) Buttons.Add(new EditorButton(eb.Kind, eb.Caption) { Width = eb.Width, Enabled = eb.Enabled, Visible = eb.Visible, IsLeft = eb.IsLeft, IsDefaultButton = eb.IsDefaultButton, Tag = eb.Tag, ToolTip = eb.ToolTip, Image = eb.Image });
            }
        }
    }

    public partial class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public override string EditorTypeName => "PopupBaseEdit";
        public override void CreateDefaultButton() => Buttons.Add(new EditorButton(ButtonPredefines.Combo) { IsDefaultButton = true });
        public Size PopupFormSize { get; set; }
        internal static readonly object evQueryPopUp = new object(), evPopup = new object(), evClosed = new object(), evBeforePopup = new object();
        public event CancelEventHandler QueryPopUp { add => Events.AddHandler(evQueryPopUp, value); remove => Events.RemoveHandler(evQueryPopUp, value); }
        public event EventHandler Popup { add => Events.AddHandler(evPopup, value); remove => Events.RemoveHandler(evPopup, value); }
        public event EventHandler BeforePopup { add => Events.AddHandler(evBeforePopup, value); remove => Events.RemoveHandler(evBeforePopup, value); }
        public event ClosedEventHandler Closed { add => Events.AddHandler(evClosed, value); remove => Events.RemoveHandler(evClosed, value); }
        internal void RaiseQueryPopUp(object s, CancelEventArgs e) => (Events[evQueryPopUp] as CancelEventHandler)?.Invoke(s, e);
        internal void RaisePopup(object s, EventArgs e) => (Events[evPopup] as EventHandler)?.Invoke(s, e);
        internal void RaiseBeforePopup(object s, EventArgs e) => (Events[evBeforePopup] as EventHandler)?.Invoke(s, e);
        internal void RaiseClosed(object s, ClosedEventArgs e) => (Events[evClosed] as ClosedEventHandler)?.Invoke(s, e);
    }

    public partial class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public override string EditorTypeName => "ComboBoxEdit";
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public int DropDownRows { get; set; } = 7;
        /// <summary>
        /// Sorted is only stored: the drop-down lists Items in the order they were added, whereas
        /// DevExpress shows them sorted alphabetically.
        /// </summary>
        public bool Sorted { get; set; }
        internal static readonly object evSelectedIndexChanged = new object(), evSelectedValueChanged = new object();
        public event EventHandler SelectedIndexChanged { add => Events.AddHandler(evSelectedIndexChanged, value); remove => Events.RemoveHandler(evSelectedIndexChanged, value); }
        public event EventHandler SelectedValueChanged { add => Events.AddHandler(evSelectedValueChanged, value); remove => Events.RemoveHandler(evSelectedValueChanged, value); }
        internal void RaiseSelectedIndexChanged(object s) { (Events[evSelectedIndexChanged] as EventHandler)?.Invoke(s, EventArgs.Empty); (Events[evSelectedValueChanged] as EventHandler)?.Invoke(s, EventArgs.Empty); }
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            if (item is RepositoryItemComboBox c && !ReferenceEquals(c, this)) { Items.Clear(); foreach (var i in c.Items) Items.Add(i); DropDownRows = c.DropDownRows; Sorted = c.Sorted; }
        }
    }

    /// <summary>A lookup: rows from DataSource, EditValue is the ValueMember, the text the DisplayMember.</summary>
    public partial class RepositoryItemLookUpEditBase : RepositoryItemPopupBase
    {
        object dataSource;
        public override string EditorTypeName => "LookUpEditBase";
        public virtual object DataSource { get => dataSource; set { dataSource = value; OnPropertiesChanged(); } }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";
        public PopupFilterMode PopupFilterMode { get; set; }
        public int DropDownRows { get; set; } = 7;
        public BestFitMode BestFitMode { get; set; }
        internal IEnumerable<object> GetRows()
        {
            var ds = dataSource;
            if (ds is IListSource ls) ds = ls.GetList();
            if (ds is IEnumerable e && !(ds is string)) return e.Cast<object>();
            return Enumerable.Empty<object>();
        }
        internal static object GetMember(object row, string member)
        {
            if (row == null) return null;
            if (string.IsNullOrEmpty(member)) return row;
            var p = TypeDescriptor.GetProperties(row)[member];
            return p == null ? null : p.GetValue(row);
        }
        internal object GetRowValue(object row) => GetMember(row, ValueMember);
        internal string GetRowDisplayText(object row) => Convert.ToString(GetMember(row, string.IsNullOrEmpty(DisplayMember) ? ValueMember : DisplayMember), CultureInfo.CurrentCulture);
        internal object GetRowByKeyValue(object key) => key == null ? null : GetRows().FirstOrDefault(r => Equals(GetRowValue(r), key) || string.Equals(Convert.ToString(GetRowValue(r)), Convert.ToString(key)) || key is Enum && Equals(Convert.ToString(GetRowValue(r)), Convert.ToInt64(key).ToString())); // an enum key finds its number too
        public object GetDataSourceValue(string fieldName, int rowIndex) { var r = GetRows().ElementAtOrDefault(rowIndex); return GetMember(r, fieldName); }
        public object GetKeyValue(int rowIndex) => GetDataSourceValue(ValueMember, rowIndex);
        public override string GetDisplayText(FormatInfo format, object editValue)
        {
            var row = GetRowByKeyValue(editValue);
            if (row != null) editValue = GetMember(row, string.IsNullOrEmpty(DisplayMember) ? ValueMember : DisplayMember);
            return base.GetDisplayText(format, editValue);
        }
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            if (item is RepositoryItemLookUpEditBase l && !ReferenceEquals(l, this)) { dataSource = l.DataSource; DisplayMember = l.DisplayMember; ValueMember = l.ValueMember; }
        }
    }
    public partial class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase
    {
        public override string EditorTypeName => "LookUpEdit";
        public LookUpColumnInfoCollection Columns { get; } = new LookUpColumnInfoCollection();
        public bool ShowHeader { get; set; } = true;
        public bool ShowFooter { get; set; } = true;
        public int DropDownItemHeight { get; set; }
        public int PopupWidth { get; set; }
        public int SortColumnIndex { get; set; } = -1;
        public new LookUpEdit OwnerEdit => base.OwnerEdit as LookUpEdit;
        public DefaultBoolean AllowNullInput { get; set; }
        public void ForceInitialize() { }
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            if (item is RepositoryItemLookUpEdit l && !ReferenceEquals(l, this)) { Columns.Clear(); foreach (LookUpColumnInfo c in l.Columns) Columns.Add(c); ShowHeader = l.ShowHeader; ShowFooter = l.ShowFooter; }
        }
    }

    public partial class RepositoryItemGridLookUpEditBase : RepositoryItemLookUpEditBase
    {
        XtraGrid.Views.Base.ColumnView view;
        XtraGrid.GridControl grid;
        public override string EditorTypeName => "GridLookUpEditBase";
        protected virtual XtraGrid.GridControl CreateGrid() => new XtraGrid.GridControl();
        protected virtual XtraGrid.Views.Base.ColumnView CreateViewInstance() => new XtraGrid.Views.Grid.GridView();
        /// <summary>The grid and view of the drop-down.</summary>
        public XtraGrid.GridControl GetGridControl() { if (grid == null) { grid = CreateGrid(); grid.MainView = ViewCore; } return grid; }
        protected XtraGrid.Views.Base.ColumnView ViewCore => view ?? (view = CreateViewInstance());
        public XtraGrid.Views.Base.ColumnView View => ViewCore;
        protected XtraGrid.GridControl Grid => GetGridControl();
        public bool AutoComplete { get; set; }
    }
    public partial class RepositoryItemGridLookUpEdit : RepositoryItemGridLookUpEditBase
    {
        public override string EditorTypeName => "GridLookUpEdit";
        public new XtraGrid.Views.Grid.GridView View => (XtraGrid.Views.Grid.GridView)ViewCore;
        public XtraGrid.Views.Grid.GridView PopupView { get => View; set => SetPopupView(value); }
    }

    public partial class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public RepositoryItemDateEdit() { DisplayFormat.FormatType = EditFormat.FormatType = FormatType.DateTime; DisplayFormat.FormatString = EditFormat.FormatString = "d"; }
        public override string EditorTypeName => "DateEdit";
        public RepositoryItemTimeEdit CalendarTimeProperties { get; } = new RepositoryItemTimeEdit();
        /// <summary>
        /// MinValue and MaxValue are not enforced in this stub, since neither typing nor the
        /// calendar checks them. In DevExpress they limit the dates that can be chosen.
        /// </summary>
        public DateTime MinValue { get; set; } = DateTime.MinValue;
        public DateTime MaxValue { get; set; } = DateTime.MaxValue;
    }
    public partial class RepositoryItemTimeEdit : RepositoryItemButtonEdit { public override string EditorTypeName => "TimeEdit"; public override void CreateDefaultButton() => Buttons.Add(new EditorButton(ButtonPredefines.SpinUp)); }

    public partial class RepositoryItemMemoEdit : RepositoryItemTextEdit
    {
        public override string EditorTypeName => "MemoEdit";
        /// <summary>
        /// WordWrap is not passed to the MemoEdit's text box here, so the box keeps TextBox's own
        /// wrapping even when this is false. DevExpress wraps by this setting.
        /// </summary>
        public bool WordWrap { get; set; } = true;
    }
    public partial class RepositoryItemBlobBaseEdit : RepositoryItemPopupBase { public override string EditorTypeName => "BlobBaseEdit"; public bool ShowIcon { get; set; } = true; }
    public partial class RepositoryItemMemoExEdit : RepositoryItemBlobBaseEdit
    {
        public override string EditorTypeName => "MemoExEdit";
        public bool WordWrap { get; set; } = true;
    }

    public partial class RepositoryItemBaseSpinEdit : RepositoryItemButtonEdit
    {
        public override string EditorTypeName => "BaseSpinEdit";
        public override void CreateDefaultButton() { Buttons.Add(new EditorButton(ButtonPredefines.SpinUp) { IsDefaultButton = true }); Buttons.Add(new EditorButton(ButtonPredefines.SpinDown)); }
        // Designer code lists a spin edit's own button as Combo: that is its spin.
        public override void EndInit() { if (Buttons.Count == 1 && Buttons[0].Kind == ButtonPredefines.Combo) Buttons.Clear(); base.EndInit(); }
    }
    public partial class RepositoryItemSpinEdit : RepositoryItemBaseSpinEdit
    {
        public override string EditorTypeName => "SpinEdit";
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }
        public decimal Increment { get; set; } = 1m;
        public bool IsFloatValue { get; set; } = true;
        internal decimal Clamp(decimal v)
        {
            if (!IsFloatValue) v = Math.Round(v);
            if (MinValue != 0m || MaxValue != 0m) { if (v < MinValue) v = MinValue; if (MaxValue > MinValue && v > MaxValue) v = MaxValue; }
            return v;
        }
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            if (item is RepositoryItemSpinEdit s) { MinValue = s.MinValue; MaxValue = s.MaxValue; Increment = s.Increment; IsFloatValue = s.IsFloatValue; }
        }
    }

    public partial class RepositoryItemCheckEdit : RepositoryItem
    {
        string caption = "";
        public override string EditorTypeName => "CheckEdit";
        public string Caption { get => caption; set { caption = value ?? ""; OnPropertiesChanged(); } }
        public object ValueChecked { get; set; } = true;
        public object ValueUnchecked { get; set; } = false;
        public HorzAlignment GlyphAlignment { get; set; }
        public bool AutoWidth { get; set; }
        internal static readonly object evCheckedChanged = new object();
        public event EventHandler CheckedChanged { add => Events.AddHandler(evCheckedChanged, value); remove => Events.RemoveHandler(evCheckedChanged, value); }
        internal void RaiseCheckedChanged(object s) => (Events[evCheckedChanged] as EventHandler)?.Invoke(s, EventArgs.Empty);
        public override string GetDisplayText(FormatInfo format, object editValue) => Equals(editValue, ValueChecked) ? (caption != "" ? caption : "✓") : "";
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            if (item is RepositoryItemCheckEdit c) { caption = c.Caption; ValueChecked = c.ValueChecked; ValueUnchecked = c.ValueUnchecked; }
        }
    }
    public partial class RepositoryItemToggleSwitch : RepositoryItemCheckEdit
    {
        string onText = "On", offText = "Off";
        public override string EditorTypeName => "ToggleSwitch";
        public string OnText { get => onText; set { onText = value ?? ""; OnPropertiesChanged(); } }
        public string OffText { get => offText; set { offText = value ?? ""; OnPropertiesChanged(); } }
        public override string GetDisplayText(FormatInfo format, object editValue) => Equals(editValue, ValueChecked) ? onText : offText;
        public override void Assign(RepositoryItem item) { base.Assign(item); if (item is RepositoryItemToggleSwitch t) { onText = t.OnText; offText = t.OffText; } }
    }

    public partial class RepositoryItemRadioGroup : RepositoryItem
    {
        public override string EditorTypeName => "RadioGroup";
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public int Columns { get; set; }
        internal static readonly object evSelectedIndexChanged = new object();
        public event EventHandler SelectedIndexChanged { add => Events.AddHandler(evSelectedIndexChanged, value); remove => Events.RemoveHandler(evSelectedIndexChanged, value); }
        internal void RaiseSelectedIndexChanged(object s) => (Events[evSelectedIndexChanged] as EventHandler)?.Invoke(s, EventArgs.Empty);
        public override string GetDisplayText(FormatInfo format, object editValue) { foreach (RadioGroupItem i in Items) if (Equals(i.Value, editValue)) return i.Description; return base.GetDisplayText(format, editValue); }
        public override void Assign(RepositoryItem item) { base.Assign(item); if (item is RepositoryItemRadioGroup r && !ReferenceEquals(r, this)) { Items.Clear(); foreach (RadioGroupItem i in r.Items) Items.Add(i); Columns = r.Columns; } }
    }

    public partial class RepositoryItemSearchControl : RepositoryItemButtonEdit
    {
        public override string EditorTypeName => "SearchControl";
        public object Client { get; set; }
        public override void CreateDefaultButton() { }
    }
    public partial class RepositoryItemColorEdit : RepositoryItemPopupBase { public override string EditorTypeName => "ColorEdit"; public HorzAlignment ColorAlignment { get; set; } }
    public partial class RepositoryItemImageComboBox : RepositoryItemComboBox { public override string EditorTypeName => "ImageComboBoxEdit"; }
    public partial class RepositoryItemTreeListLookUpEdit : RepositoryItemLookUpEditBase { public override string EditorTypeName => "TreeListLookUpEdit"; }
    public partial class RepositoryItemTimeSpanEdit : RepositoryItemTextEdit { public override string EditorTypeName => "TimeSpanEdit"; }
    public partial class ClearButton : EditorButton { public ClearButton() : base(ButtonPredefines.Clear) { } }
    public partial class SearchButton : EditorButton { public SearchButton() : base(ButtonPredefines.Search) { } }

    public partial class RepositoryItemCollection : CollectionBase
    {
        public RepositoryItem this[int index] => (RepositoryItem)List[index];
        public RepositoryItem this[string name] => InnerList.Cast<RepositoryItem>().FirstOrDefault(r => r.Name == name);
        public int Add(RepositoryItem item) => List.Contains(item) ? List.IndexOf(item) : List.Add(item);
        public RepositoryItem Add(string editorTypeName) { var r = EditorRegistrationInfo.Default.CreateRepositoryItem(editorTypeName, null); Add(r); return r; }
        public void AddRange(RepositoryItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(RepositoryItem item) => List.Remove(item);
        public bool Contains(RepositoryItem item) => List.Contains(item);
        public int IndexOf(RepositoryItem item) => List.IndexOf(item);
    }
    public partial class PersistentRepository : Component
    {
        public PersistentRepository() { }
        public PersistentRepository(IContainer container) { container?.Add(this); }
        public RepositoryItemCollection Items { get; } = new RepositoryItemCollection();
    }
}

namespace DevExpress.XtraEditors.Repository.Native { }

namespace DevExpress.Accessibility
{
    public partial class BaseAccessible { }
    public partial class PopupEditAccessible : BaseAccessible { }
    public partial class LookUpEditAccessible : PopupEditAccessible { }
}

namespace DevExpress.XtraEditors.Registrator
{
    public enum EditImageIndexes { TextEdit, ButtonEdit, CheckEdit, ComboBoxEdit, LookUpEdit, MemoEdit, SpinEdit, DateEdit, MemoExEdit, GridLookUpEdit }

    [AttributeUsage(AttributeTargets.Class)]
    public partial class UserRepositoryItemAttribute : Attribute { public UserRepositoryItemAttribute(string registerMethodName) { } }

    /// <summary>Which editor and settings class belong to an editor name.</summary>
    public partial class EditorClassInfo
    {
        /// <summary>
        /// viewInfoType and designTimeVisible are dropped in this stub, and the four-argument-plus
        /// constructors below drop imageIndex and accessibleType as well. DevExpress's
        /// EditorClassInfo keeps them.
        /// </summary>
        public EditorClassInfo(string name, Type editorType, Type propertiesType, Type viewInfoType, Drawing.BaseEditPainter painter, bool designTimeVisible)
        { Name = name; EditorType = editorType; PropertiesType = propertiesType; Painter = painter; }
        public EditorClassInfo(string name, Type editorType, Type propertiesType, Type viewInfoType, Drawing.BaseEditPainter painter, bool designTimeVisible, Image image)
            : this(name, editorType, propertiesType, viewInfoType, painter, designTimeVisible) { Image = image; }
        public EditorClassInfo(string name, Type editorType, Type propertiesType, Type viewInfoType, Drawing.BaseEditPainter painter, bool designTimeVisible, EditImageIndexes imageIndex, Type accessibleType)
            : this(name, editorType, propertiesType, viewInfoType, painter, designTimeVisible) { }
        public string Name { get; }
        public Type EditorType { get; }
        public Type PropertiesType { get; }
        public Type RepositoryType => PropertiesType;
        public Drawing.BaseEditPainter Painter { get; }
        public Image Image { get; }
        public virtual RepositoryItem CreateRepositoryItem() => (RepositoryItem)Activator.CreateInstance(PropertiesType);
        public virtual BaseEdit CreateEditor() => (BaseEdit)Activator.CreateInstance(EditorType);
    }
    public partial class EditorClassInfoCollection : CollectionBase
    {
        public EditorClassInfo this[int index] => (EditorClassInfo)List[index];
        public EditorClassInfo this[string name] => InnerList.Cast<EditorClassInfo>().LastOrDefault(i => i.Name == name);
        public int Add(EditorClassInfo info) { var old = this[info.Name]; if (old != null) List.Remove(old); return List.Add(info); }
        public bool Contains(string name) => this[name] != null;
    }
    public partial class EditorRegistrationInfo
    {
        public static EditorRegistrationInfo Default { get; } = new EditorRegistrationInfo();
        public EditorClassInfoCollection Editors { get; } = new EditorClassInfoCollection();
        /// <summary>The settings object for an editor name (registered, else the stand-in's RepositoryItem+class name along editType's bases).</summary>
        internal RepositoryItem CreateRepositoryItem(string name, Type editType)
        {
            // Editors starts empty in this stub, so the built-in editors are found by reflection
            // on the names RepositoryItem plus the editor name, and then plus each base class
            // name. DevExpress registers its built-in editors in Editors itself.
            var info = Editors[name];
            if (info != null) return info.CreateRepositoryItem();
            var asm = typeof(RepositoryItem).Assembly;
            var t = asm.GetType("DevExpress.XtraEditors.Repository.RepositoryItem" + name);
            for (var et = editType; t == null && et != null && et != typeof(BaseEdit); et = et.BaseType)
                if (et.Assembly == asm) t = asm.GetType("DevExpress.XtraEditors.Repository.RepositoryItem" + et.Name);
            if (name == "ComboBoxEdit") t = typeof(RepositoryItemComboBox);
            return t != null ? (RepositoryItem)Activator.CreateInstance(t) : new RepositoryItem();
        }
        internal BaseEdit CreateEditor(string name, RepositoryItem item)
        {
            var info = Editors[name];
            if (info != null) return info.CreateEditor();
            var asm = typeof(BaseEdit).Assembly;
            var t = asm.GetType("DevExpress.XtraEditors." + name);
            for (var rt = item.GetType(); t == null && rt != null && rt != typeof(RepositoryItem); rt = rt.BaseType)
                if (rt.Assembly == asm) t = asm.GetType("DevExpress.XtraEditors." + rt.Name.Replace("RepositoryItem", "").Replace("ComboBox", "ComboBoxEdit"));
            return t != null && typeof(BaseEdit).IsAssignableFrom(t) ? (BaseEdit)Activator.CreateInstance(t) : new TextEdit();
        }
    }
}

namespace DevExpress.XtraEditors.ViewInfo
{
    public partial class BaseEditViewInfo { public BaseEditViewInfo(RepositoryItem item) { Item = item; } public RepositoryItem Item { get; } public Rectangle Bounds { get; set; } public object EditValue { get; set; } }
    public partial class TextEditViewInfo : BaseEditViewInfo { public TextEditViewInfo(RepositoryItem item) : base(item) { } }
    public partial class ButtonEditViewInfo : TextEditViewInfo
    {
        public ButtonEditViewInfo(RepositoryItem item) : base(item) { }
        public AppearanceObject PaintAppearance => Item.Appearance;
        public Drawing.EditorButtonPainter EditorButtonPainter { get; } = new Drawing.EditorButtonPainter();
    }
    public partial class PopupBaseEditViewInfo : ButtonEditViewInfo { public PopupBaseEditViewInfo(RepositoryItem item) : base(item) { } }
    public partial class LookUpEditViewInfo : PopupBaseEditViewInfo { public LookUpEditViewInfo(RepositoryItem item) : base(item) { } }
    public partial class GridLookUpEditBaseViewInfo : LookUpEditViewInfo { public GridLookUpEditBaseViewInfo(RepositoryItem item) : base(item) { } }
}

namespace DevExpress.XtraEditors.Drawing
{
    public partial class BaseEditPainter { public BaseEditPainter() { } }
    public partial class TextEditPainter : BaseEditPainter { }
    public partial class ButtonEditPainter : TextEditPainter { public ButtonEditPainter() { } }
    public partial class LookUpEditPainter : ButtonEditPainter { public LookUpEditPainter() { } }
    public partial class EditorButtonObjectInfoArgs : Utils.Drawing.ObjectInfoArgs
    {
        public EditorButtonObjectInfoArgs(EditorButton button, AppearanceObject backAppearance) { Button = button; }
        public EditorButton Button { get; }
        public Graphics Graphics { get; set; }
    }
    public partial class EditorButtonPainter
    {
        /// <summary>Width of a button: its caption (or glyph) plus margins.</summary>
        public Rectangle CalcObjectMinBounds(Utils.Drawing.ObjectInfoArgs e)
        {
            var a = e as EditorButtonObjectInfoArgs;
            var b = a?.Button;
            if (b == null) return new Rectangle(0, 0, 18, 18);
            if (b.Width > 0) return new Rectangle(0, 0, b.Width, 18);
            var w = b.Image != null ? b.Image.Width + 6 : TextRenderer.MeasureText(b.GlyphText, Control.DefaultFont).Width + 6;
            return new Rectangle(0, 0, Math.Max(18, w), 18);
        }
    }
}

namespace DevExpress.XtraEditors.Popup
{
    public partial class PopupBaseForm : Form { public PopupBaseForm() { FormBorderStyle = FormBorderStyle.None; ShowInTaskbar = false; } }
    public partial class PopupLookUpEditForm : PopupBaseForm
    {
        public PopupLookUpEditForm(LookUpEdit ownerEdit) { OwnerEdit = ownerEdit; }
        public LookUpEdit OwnerEdit { get; }
        PopupLookUpEditFormViewInfo ViewInfo => new PopupLookUpEditFormViewInfo { HeaderRect = OwnerEdit.Properties.ShowHeader ? new Rectangle(0, 0, Width, 20) : Rectangle.Empty };
    }
    public partial class PopupGridLookUpEditForm : PopupBaseForm { }
    public partial class PopupLookUpEditFormViewInfo { public Rectangle HeaderRect { get; internal set; } }
}

namespace DevExpress.XtraEditors.ButtonPanel
{
    public partial class BaseButton { public string Caption { get; set; } = ""; public bool Enabled { get; set; } = true; public bool Visible { get; set; } = true; public object Tag { get; set; } public string ToolTip { get; set; } = ""; public Image Image { get; set; } }
    public partial class BaseButtonCollection : List<BaseButton> { public void AddRange(BaseButton[] b) => base.AddRange(b); }
}
namespace DevExpress.XtraEditors.ColorWheel { }
namespace DevExpress.XtraEditors.Filtering { }

namespace DevExpress.XtraEditors.ColorWheel
{
    /// <summary>Colour choice for the skin: a ColorDialog whose result sets the default look-and-feel mask colour.</summary>
    public partial class ColorWheelForm : XtraForm
    {
        public ColorWheelForm() { Text = "Colors"; }
        public new DialogResult ShowDialog(IWin32Window owner)
        {
            using (var d = new ColorDialog { Color = global::DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinMaskColor })
            {
                var r = d.ShowDialog(owner);
                if (r == DialogResult.OK) global::DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinMaskColors(d.Color, global::DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinMaskColor2);
                return r;
            }
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>A combo of the installed font families.</summary>
    public partial class RepositoryItemFontEdit : RepositoryItemComboBox
    {
        public RepositoryItemFontEdit() { foreach (var f in FontFamily.Families) Items.Add(f.Name); }
        public override string EditorTypeName => "FontEdit";
    }
}

// Members for DorraLor.Reports's forms: image location of a button, menu manager and tooltips of an edit,
// the null style of a check edit, the progress bar item, the zoom track bar's alignment.
namespace DevExpress.XtraEditors
{
    public enum ImageLocation { Default, TopCenter, TopLeft, TopRight, MiddleCenter, MiddleLeft, MiddleRight, BottomCenter, BottomLeft, BottomRight }
    public partial class SimpleButtonImageOptions { public ImageLocation Location { get; set; } }
    public partial class BaseEdit
    {
        public object MenuManager { get; set; }
        public bool ShowToolTips { get; set; } = true;
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum StyleIndeterminate { Unchecked, Checked, Inactive }
}

namespace DevExpress.XtraEditors.Repository
{
    public partial class RepositoryItemCheckEdit { public StyleIndeterminate NullStyle { get; set; } }
    public partial class RepositoryItemProgressBar : RepositoryItem
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 100;
    }
    public partial class RepositoryItemZoomTrackBar
    {
        public VertAlignment Alignment { get; set; }
    }
}
