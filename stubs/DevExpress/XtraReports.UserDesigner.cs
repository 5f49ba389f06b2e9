// Stand-in for DevExpress DevExpress.XtraReports.UserDesigner (and .Native), written from the callers
// (DorraLor.Reports). There is no design surface; the designer is made of plain forms:
// - XRDesignMdiController keeps the open reports as tabs (documents) in its ContainerControl. Each tab
//   holds an XRDesignPanel: a tree of the report's bands and controls (the selection goes to the
//   property grids), a context menu (the IMenuCreationService items) and a preview tab with the printed
//   rows. The report's components are sited while open, so an edit in a property grid marks the
//   report Changed.
// - Commands (command bar items, ExecCommand) go through the registered ICommandHandlers; a handler
//   added while a panel loads (DesignPanelLoaded) serves that panel only. Commands no handler takes
//   get the default handling: save, save as, save all, open, new report, close.
// - The listeners' design controls (ribbon controller, dock panels) hear which panel is active: the
//   field list shows the data members of the report's data source (double-click adds a bound label),
//   the toolbox its items (double-click adds the control), the property grid the selection; there the
//   report's DataSource is chosen among the report's components (the data sources from the toolbox).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Docking2010;
using DevExpress.XtraBars.Docking2010.Views;
using DevExpress.XtraPrinting.Drawing;
using DevExpress.XtraReports.Design;
using DevExpress.XtraReports.Design.Commands;
using DevExpress.XtraReports.Native;
using DevExpress.XtraReports.UI;
using DevExpress.XtraReports.UserDesigner.Native;

namespace DevExpress.XtraReports.UserDesigner
{
    public enum ReportCommand
    {
        None, AlignBottom, AlignHorizontalCenters, AlignLeft, AlignRight, AlignToGrid, AlignTop, AlignVerticalCenters, BackColor,
        BringToFront, CenterHorizontally, CenterVertically, Close, Copy, Cut, Exit, Find, FontBold, FontItalic, FontUnderline,
        ForeColor, HorizSpaceConcatenate, HorizSpaceDecrease, HorizSpaceIncrease, HorizSpaceMakeEqual, HtmlBackward, HtmlForward,
        HtmlHome, HtmlRefresh, JustifyCenter, JustifyJustify, JustifyLeft, JustifyRight, NewReport, NewReportWizard, OpenFile,
        Paste, Redo, SaveAll, SaveFile, SaveFileAs, SendToBack, ShowGrid, ShowScriptsTab, SizeToControl, SizeToControlHeight,
        SizeToControlWidth, SizeToGrid, Undo, VertSpaceConcatenate, VertSpaceDecrease, VertSpaceIncrease, VertSpaceMakeEqual,
        Zoom, ZoomIn, ZoomOut
    }

    public enum ReportState { None, Opened, Changed, Saved }

    public enum MenuKind { Selection, DataFieldList }

    public enum XRDesignRibbonPageGroupKind { File, Edit, Font, Alignment, SizeAndLayout, Zoom, View, Scripts, HtmlNavigation }

    public interface ICommandHandler
    {
        void HandleCommand(ReportCommand command, object[] args);
        bool CanHandleCommand(ReportCommand command, ref bool useNextHandler);
    }

    public partial class ReportStateEventArgs : EventArgs
    {
        public ReportStateEventArgs(ReportState reportState) { ReportState = reportState; }
        public ReportState ReportState { get; }
    }
    public delegate void ReportStateEventHandler(object sender, ReportStateEventArgs e);

    // DesignerHost answers GetService for the panel's services (IToolboxService, ReportTabControl,
    // IMenuCreationService, IComponentChangeService, and what was added to the controller).
    public partial class DesignerLoadedEventArgs : EventArgs
    {
        public DesignerLoadedEventArgs(IServiceProvider designerHost) { DesignerHost = designerHost; }
        public IServiceProvider DesignerHost { get; }
    }
    public delegate void DesignerLoadedEventHandler(object sender, DesignerLoadedEventArgs e);

    #region Menus
    public partial class MenuCommandDescription
    {
        public MenuCommandDescription(CommandID commandID, CommandExecuteEventHandler handler, EventHandler statusHandler)
        {
            CommandID = commandID; Handler = handler; StatusHandler = statusHandler;
        }
        public CommandID CommandID { get; }
        public CommandExecuteEventHandler Handler { get; }
        public EventHandler StatusHandler { get; }
    }

    public partial class MenuItemDescription
    {
        public static readonly MenuItemDescription Separator = new MenuItemDescription(null, "-", null, null, false, false);
        public MenuItemDescription(string text, ImageSource image, CommandID commandID) : this(null, text, image, commandID, false, false) { }
        public MenuItemDescription(object parameter, string text, ImageSource image, CommandID commandID, bool isChecked, bool beginGroup)
        {
            Parameter = parameter; Text = text; Image = image; CommandID = commandID; Checked = isChecked; BeginGroup = beginGroup;
        }
        public object Parameter { get; }
        public string Text { get; }
        public ImageSource Image { get; }
        public CommandID CommandID { get; }
        public bool Checked { get; }
        public bool BeginGroup { get; }
        // The report command an item of the designer's own runs (None for the others).
        public ReportCommand Command { get; internal set; }
        internal Action Action { get; set; }
    }

    public partial class MenuItemDescriptionCollection : List<MenuItemDescription> { }

    public interface IMenuCreationService
    {
        MenuCommandDescription[] GetCustomMenuCommands();
        void ProcessMenuItems(MenuKind menuKind, MenuItemDescriptionCollection items);
    }

    // Builds a context menu: the designer's items, handed to the IMenuCreationService, then shown.
    internal static class DesignMenu
    {
        public static void Show(XRDesignMdiController controller, MenuKind kind, MenuItemDescriptionCollection items, Control control, Point location)
        {
            var service = controller?.GetService(typeof(IMenuCreationService)) as IMenuCreationService;
            var commands = new Dictionary<CommandID, MenuCommandDescription>();
            if (service != null)
            {
                service.ProcessMenuItems(kind, items);
                foreach (var c in service.GetCustomMenuCommands() ?? new MenuCommandDescription[0])
                    if (c?.CommandID != null) commands[c.CommandID] = c;
            }
            var menu = new ContextMenuStrip();
            foreach (var item in items)
            {
                if (ReferenceEquals(item, MenuItemDescription.Separator) || item.Text == "-")
                {
                    if (menu.Items.Count > 0 && !(menu.Items[menu.Items.Count - 1] is ToolStripSeparator)) menu.Items.Add(new ToolStripSeparator());
                    continue;
                }
                var mi = new ToolStripMenuItem(item.Text, item.Image?.Image) { Checked = item.Checked };
                if (item.CommandID != null && commands.TryGetValue(item.CommandID, out var cmd))
                {
                    var menuCommand = new MenuCommand((s, e) => { }, item.CommandID);
                    if (cmd.StatusHandler != null) { cmd.StatusHandler(menuCommand, EventArgs.Empty); mi.Enabled = menuCommand.Enabled; mi.Visible = menuCommand.Supported; }
                    var it = item;
                    mi.Click += (s, e) => cmd.Handler?.Invoke(menuCommand, new CommandExecuteEventArgs(new object[] { it.Parameter }));
                }
                else if (item.Action != null) { var a = item.Action; mi.Click += (s, e) => a(); }
                else if (item.Command != ReportCommand.None) { var c = item.Command; mi.Click += (s, e) => controller?.ExecActiveCommand(c); }
                else mi.Enabled = false;
                if (mi.Visible) menu.Items.Add(mi);
            }
            while (menu.Items.Count > 0 && menu.Items[menu.Items.Count - 1] is ToolStripSeparator) menu.Items.RemoveAt(menu.Items.Count - 1);
            if (menu.Items.Count > 0) menu.Show(control, location);
        }
    }
    #endregion

    #region Listeners
    // Links a design control (ribbon controller, dock panel) to the controller's active panel.
    public partial class XRDesignPanelListener
    {
        public XRDesignPanelListener() { }
        public object DesignControl { get; set; }
    }
    public partial class XRDesignPanelListenerCollection : List<XRDesignPanelListener> { }

    internal interface IDesignPanelListener
    {
        void Attach(XRDesignMdiController controller);
        void ActivePanelChanged(XRDesignPanel panel);
    }

    public partial class SqlWizardSettings { public bool EnableCustomSql { get; set; } }
    public partial class DataSourceWizardSettings { public SqlWizardSettings SqlWizardSettings { get; } = new SqlWizardSettings(); }
    #endregion

    #region Toolbox
    // The toolbox: items by category. The first category holds the standard report controls.
    public partial class XRToolboxService : IToolboxService
    {
        readonly List<KeyValuePair<string, ToolboxItem>> items = new List<KeyValuePair<string, ToolboxItem>>();
        readonly List<string> categories = new List<string>();
        public const string StandardCategory = "Standard";
        public XRToolboxService()
        {
            foreach (var t in new[] { typeof(XRLabel), typeof(XRTable), typeof(XRPanel), typeof(XRLine), typeof(XRShape), typeof(XRSubreport) })
                AddToolboxItem(new ToolboxItem(t) { DisplayName = t.Name }, StandardCategory);
        }
        public event EventHandler Changed;
        internal IEnumerable<KeyValuePair<string, ToolboxItem>> Items => items;

        public CategoryNameCollection CategoryNames => new CategoryNameCollection(categories.ToArray());
        public string SelectedCategory { get; set; } = StandardCategory;
        public void AddToolboxItem(ToolboxItem toolboxItem) => AddToolboxItem(toolboxItem, StandardCategory);
        public void AddToolboxItem(ToolboxItem toolboxItem, string category)
        {
            if (toolboxItem == null) return;
            category = category ?? StandardCategory;
            if (!categories.Contains(category)) categories.Add(category);
            if (items.Any(kv => kv.Key == category && kv.Value.TypeName == toolboxItem.TypeName)) return;
            items.Add(new KeyValuePair<string, ToolboxItem>(category, toolboxItem));
            Changed?.Invoke(this, EventArgs.Empty);
        }
        public void RemoveToolboxItem(ToolboxItem toolboxItem) { items.RemoveAll(kv => kv.Value == toolboxItem); Changed?.Invoke(this, EventArgs.Empty); }
        public void RemoveToolboxItem(ToolboxItem toolboxItem, string category) { items.RemoveAll(kv => kv.Value == toolboxItem && kv.Key == category); Changed?.Invoke(this, EventArgs.Empty); }
        public ToolboxItemCollection GetToolboxItems() => new ToolboxItemCollection(items.Select(kv => kv.Value).ToArray());
        public ToolboxItemCollection GetToolboxItems(string category) => new ToolboxItemCollection(items.Where(kv => kv.Key == category).Select(kv => kv.Value).ToArray());
        public ToolboxItemCollection GetToolboxItems(IDesignerHost host) => GetToolboxItems();
        public ToolboxItemCollection GetToolboxItems(string category, IDesignerHost host) => GetToolboxItems(category);
        public void AddCreator(ToolboxItemCreatorCallback creator, string format) { }
        public void AddCreator(ToolboxItemCreatorCallback creator, string format, IDesignerHost host) { }
        public void AddLinkedToolboxItem(ToolboxItem toolboxItem, IDesignerHost host) => AddToolboxItem(toolboxItem);
        public void AddLinkedToolboxItem(ToolboxItem toolboxItem, string category, IDesignerHost host) => AddToolboxItem(toolboxItem, category);
        public ToolboxItem DeserializeToolboxItem(object serializedObject) => serializedObject as ToolboxItem;
        public ToolboxItem DeserializeToolboxItem(object serializedObject, IDesignerHost host) => serializedObject as ToolboxItem;
        ToolboxItem selected;
        public ToolboxItem GetSelectedToolboxItem() => selected;
        public ToolboxItem GetSelectedToolboxItem(IDesignerHost host) => selected;
        public void SetSelectedToolboxItem(ToolboxItem toolboxItem) => selected = toolboxItem;
        public void SelectedToolboxItemUsed() => selected = null;
        public bool IsSupported(object serializedObject, IDesignerHost host) => serializedObject is ToolboxItem;
        public bool IsSupported(object serializedObject, ICollection filterAttributes) => serializedObject is ToolboxItem;
        public bool IsToolboxItem(object serializedObject) => serializedObject is ToolboxItem;
        public bool IsToolboxItem(object serializedObject, IDesignerHost host) => serializedObject is ToolboxItem;
        public void Refresh() => Changed?.Invoke(this, EventArgs.Empty);
        public void RemoveCreator(string format) { }
        public void RemoveCreator(string format, IDesignerHost host) { }
        public object SerializeToolboxItem(ToolboxItem toolboxItem) => toolboxItem;
        public bool SetCursor() => false;
    }
    #endregion

    #region Controller
    // Keeps the open design panels as tabbed documents, the command handlers, services and listeners.
    public partial class XRDesignMdiController : Component, ISupportInitialize
    {
        readonly List<KeyValuePair<ICommandHandler, XRDesignPanel>> handlers = new List<KeyValuePair<ICommandHandler, XRDesignPanel>>();
        readonly Dictionary<Type, object> services = new Dictionary<Type, object>();
        readonly List<object> attached = new List<object>();
        TabControl tabs;
        XRDesignPanel active, loadingPanel;

        public XRDesignMdiController() { XtraTabbedMdiManager = new DocumentManager(); }
        public XRDesignMdiController(IContainer container) : this() { container?.Add(this); }

        public ContainerControl ContainerControl { get; set; }
        public Form Form { get; set; }
        public DataSourceWizardSettings DataSourceWizardSettings { get; } = new DataSourceWizardSettings();
        public XRDesignPanelListenerCollection DesignPanelListeners { get; } = new XRDesignPanelListenerCollection();
        // The documents (View.Documents): one per panel, its Control an XRDesignPanelContainerControl.
        public DocumentManager XtraTabbedMdiManager { get; }
        public XRDesignPanel ActiveDesignPanel => active;
        internal XRToolboxService Toolbox { get; } = new XRToolboxService();

        public event DesignerLoadedEventHandler DesignPanelLoaded;
        public event DocumentEventHandler AnyDocumentActivated;

        public void BeginInit() { }
        public void EndInit() => AttachListeners();

        public void AddService(Type serviceType, object serviceInstance) => services[serviceType] = serviceInstance;
        public object GetService(Type serviceType)
        {
            if (services.TryGetValue(serviceType, out var s)) return s;
            if (serviceType == typeof(IToolboxService) || serviceType == typeof(XRToolboxService)) return Toolbox;
            return null;
        }

        // A handler added while a panel loads serves that panel; any other serves all panels.
        public void AddCommandHandler(ICommandHandler handler) => handlers.Add(new KeyValuePair<ICommandHandler, XRDesignPanel>(handler, loadingPanel));

        internal IEnumerable<XRDesignPanel> Panels => XtraTabbedMdiManager.View.Documents.Select(d => (d.Control as XRDesignPanelContainerControl)?.DesignPanel).Where(p => p != null);

        void AttachListeners()
        {
            foreach (var l in DesignPanelListeners)
                if (l?.DesignControl is IDesignPanelListener dl && !attached.Contains(dl)) { attached.Add(dl); dl.Attach(this); dl.ActivePanelChanged(active); }
        }

        TabControl Tabs
        {
            get
            {
                if (tabs == null)
                {
                    tabs = new TabControl { Dock = DockStyle.Fill };
                    tabs.SelectedIndexChanged += (s, e) => SetActive(((tabs.SelectedTab?.Tag as BaseDocument)?.Control as XRDesignPanelContainerControl)?.DesignPanel);
                    var host = (Control)ContainerControl ?? Form;
                    if (host != null) { host.Controls.Add(tabs); tabs.BringToFront(); }
                }
                return tabs;
            }
        }

        // Opens the report in a new panel and makes it the active one.
        public void OpenReport(XtraReport report)
        {
            AttachListeners();
            var panel = new XRDesignPanel(this);
            var container = new XRDesignPanelContainerControl(panel) { Dock = DockStyle.Fill };
            var doc = new BaseDocument { Control = container, Caption = report?.Name ?? "" };
            XtraTabbedMdiManager.View.Documents.Add(doc);
            var page = new TabPage(doc.Caption) { Tag = doc };
            page.Controls.Add(container);
            panel.OpenReport(report);
            loadingPanel = panel;
            try
            {
                var e = new DesignerLoadedEventArgs(panel.Services);
                DesignPanelLoaded?.Invoke(panel, e);
                report?.RaiseDesignerLoaded(e);
            }
            finally { loadingPanel = null; }
            Tabs.TabPages.Add(page);
            Tabs.SelectedTab = page;
            SetActive(panel);
        }

        // Asks for a layout file and opens it.
        public void OpenReport()
        {
            using (var dlg = new OpenFileDialog { Filter = "Xml-Dateien|*.xml|Report-Dateien|*.repx|Alle Dateien|*.*", CheckFileExists = true })
            {
                if (dlg.ShowDialog(Form ?? ContainerControl?.FindForm()) != DialogResult.OK) return;
                // A file that is no report layout is reported; the designer goes on.
                try { OpenReportFile(dlg.FileName); }
                catch (Exception ex) { MessageBox.Show(Form ?? ContainerControl?.FindForm(), "Die Datei '" + dlg.FileName + "' kann nicht als Bericht geöffnet werden:\n" + ex.Message, "Öffnen", MessageBoxButtons.OK, MessageBoxIcon.Error); }
            }
        }

        internal void OpenReportFile(string fileName)
        {
            var report = new XtraReport();
            report.LoadLayout(fileName);
            OpenReport(report);
            active.FileName = fileName;
            active.ReportState = ReportState.Opened;
        }

        // A new report with a detail band.
        public void CreateNewReport()
        {
            var r = new XtraReport { Name = "XtraReport1" };
            r.Bands.Add(new DetailBand { Name = "Detail", HeightF = 100f });
            OpenReport(r);
        }

        internal void SetActive(XRDesignPanel panel)
        {
            if (ReferenceEquals(active, panel)) return;
            var old = active;
            active = panel;
            old?.RaiseDeactivated();
            foreach (var l in attached.OfType<IDesignPanelListener>()) l.ActivePanelChanged(panel);
            var doc = XtraTabbedMdiManager.View.Documents.FirstOrDefault(d => (d.Control as XRDesignPanelContainerControl)?.DesignPanel == panel);
            if (panel != null && doc != null) AnyDocumentActivated?.Invoke(this, new DocumentEventArgs(doc));
        }

        internal void Activate(XRDesignPanel panel)
        {
            var page = tabs?.TabPages.Cast<TabPage>().FirstOrDefault(p => ((p.Tag as BaseDocument)?.Control as XRDesignPanelContainerControl)?.DesignPanel == panel);
            if (page != null) tabs.SelectedTab = page;
            SetActive(panel);
        }

        internal void ClosePanel(XRDesignPanel panel)
        {
            if (panel == null) return;
            var doc = XtraTabbedMdiManager.View.Documents.FirstOrDefault(d => (d.Control as XRDesignPanelContainerControl)?.DesignPanel == panel);
            handlers.RemoveAll(kv => kv.Value == panel);
            panel.Parent?.Controls.Remove(panel);
            panel.CloseReport();
            if (doc != null)
            {
                XtraTabbedMdiManager.View.Documents.Remove(doc);
                var page = tabs?.TabPages.Cast<TabPage>().FirstOrDefault(p => p.Tag == doc);
                if (page != null) tabs.TabPages.Remove(page);
            }
            if (ReferenceEquals(active, panel))
                SetActive(((tabs?.SelectedTab?.Tag as BaseDocument)?.Control as XRDesignPanelContainerControl)?.DesignPanel);
            else panel.RaiseDeactivated();
        }

        internal void UpdateCaption(XRDesignPanel panel)
        {
            var page = tabs?.TabPages.Cast<TabPage>().FirstOrDefault(p => ((p.Tag as BaseDocument)?.Control as XRDesignPanelContainerControl)?.DesignPanel == panel);
            if (page == null) return;
            var text = !string.IsNullOrEmpty(panel.FileName) ? Path.GetFileName(panel.FileName) : panel.Report?.Name ?? "";
            page.Text = text + (panel.ReportState == ReportState.Changed ? " *" : "");
            ((BaseDocument)page.Tag).Caption = text;
        }

        // Runs a command for the active panel (or, without one, the commands that need none).
        internal void ExecActiveCommand(ReportCommand command) => ExecCommand(active, command, null);

        internal void ExecCommand(XRDesignPanel panel, ReportCommand command, object[] args)
        {
            foreach (var kv in handlers.ToList())
            {
                if (kv.Value != null && kv.Value != panel) continue;
                bool useNextHandler = false;
                if (kv.Key.CanHandleCommand(command, ref useNextHandler))
                {
                    kv.Key.HandleCommand(command, args);
                    if (!useNextHandler) return;
                }
            }
            DefaultCommand(panel, command);
        }

        void DefaultCommand(XRDesignPanel panel, ReportCommand command)
        {
            switch (command)
            {
                case ReportCommand.SaveFile: panel?.SaveReport(); break;
                case ReportCommand.SaveFileAs: panel?.SaveReportAs(); break;
                case ReportCommand.SaveAll:
                    foreach (var p in Panels.ToList()) if (p.ReportState == ReportState.Changed) ExecCommand(p, ReportCommand.SaveFile, null);
                    break;
                case ReportCommand.Close: ClosePanel(panel); break;
                case ReportCommand.NewReport:
                case ReportCommand.NewReportWizard: CreateNewReport(); break;
                case ReportCommand.OpenFile: OpenReport(); break;
                case ReportCommand.Exit: (Form ?? ContainerControl?.FindForm())?.Close(); break;
            }
        }
    }
    #endregion

    #region Design panel
    // One open report: a tree of its bands and controls, and the preview of its printed rows.
    public partial class XRDesignPanel : UserControl
    {
        readonly XRDesignMdiController controller;
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        readonly XtraPrinting.Preview.DocumentViewer viewer = new XtraPrinting.Preview.DocumentViewer { Dock = DockStyle.Fill };
        readonly List<IComponent> sited = new List<IComponent>();
        object[] selection = new object[0];
        ReportState reportState;
        string fileName = "";
        bool filling;

        internal XRDesignPanel(XRDesignMdiController controller)
        {
            this.controller = controller;
            ChangeService = new DesignChangeService(this);
            Services = new DesignServices(this);
            Tabs = new ReportTabControl { Dock = DockStyle.Fill };
            var design = new TabPage("Designer");
            design.Controls.Add(tree);
            var preview = new TabPage("Vorschau");
            preview.Controls.Add(viewer);
            Tabs.TabPages.Add(design);
            Tabs.TabPages.Add(preview);
            Tabs.SelectedIndexChanged += (s, e) => { if (Tabs.SelectedIndex == 1) ShowPreview(); };
            Controls.Add(Tabs);
            tree.AfterSelect += (s, e) => { if (!filling) SetSelection(e.Node?.Tag != null ? new[] { e.Node.Tag } : new object[0]); };
            tree.NodeMouseClick += (s, e) =>
            {
                if (e.Button != MouseButtons.Right) return;
                tree.SelectedNode = e.Node;
                var items = new MenuItemDescriptionCollection();
                if (e.Node?.Tag is XRControl c && !(c is XtraReport))
                    items.Add(new MenuItemDescription("Löschen", null, null) { Action = () => DeleteComponent(c) });
                DesignMenu.Show(controller, MenuKind.Selection, items, tree, e.Location);
            };
        }

        internal DesignChangeService ChangeService { get; }
        internal IServiceProvider Services { get; }
        internal ReportTabControl Tabs { get; }
        internal XRDesignMdiController Controller => controller;

        public XtraReport Report { get; private set; }

        // The layout file ("~" stands for the storage root directory); empty when never saved.
        public string FileName { get => fileName; set { fileName = value ?? ""; controller?.UpdateCaption(this); } }

        public ReportState ReportState
        {
            get => reportState;
            set
            {
                if (reportState == value) return;
                reportState = value;
                controller?.UpdateCaption(this);
                ReportStateChanged?.Invoke(this, new ReportStateEventArgs(value));
            }
        }

        public event ReportStateEventHandler ReportStateChanged;
        public event EventHandler SelectionChanged;
        public event EventHandler Deactivated;
        internal void RaiseDeactivated() => Deactivated?.Invoke(this, EventArgs.Empty);

        public object[] GetSelectedComponents() => (object[])selection.Clone();

        void SetSelection(object[] components)
        {
            selection = components ?? new object[0];
            SelectionChanged?.Invoke(this, EventArgs.Empty);
        }

        public void OpenReport(XtraReport report)
        {
            Unsite();
            Report = report;
            SiteAll(report);
            Refresh();
            SetSelection(report != null ? new object[] { report } : new object[0]);
            reportState = ReportState.None;
            ReportState = report != null ? ReportState.Opened : ReportState.None;
        }

        // Takes the report out of the panel (the panel stays; no state change is reported).
        public void CloseReport()
        {
            Unsite();
            Report = null;
            Refresh();
            SetSelection(new object[0]);
            reportState = ReportState.None;
        }

        public void ExecCommand(ReportCommand command) => ExecCommand(command, null);
        public void ExecCommand(ReportCommand command, object[] args)
        {
            if (controller != null) controller.ExecCommand(this, command, args);
            else if (command == ReportCommand.SaveFile) SaveReport();
            else if (command == ReportCommand.SaveFileAs) SaveReportAs();
        }

        string FullFileName()
        {
            var f = FileName;
            if (f.StartsWith("~")) f = (Configuration.Settings.Default.StorageOptions.RootDirectory ?? "") + f.Substring(1);
            return f;
        }

        // Saves the layout to FileName (asks for one when there is none).
        public void SaveReport()
        {
            if (Report == null) return;
            if (string.IsNullOrEmpty(FileName)) { SaveReportAs(); return; }
            Report.SaveLayout(FullFileName());
            ReportState = ReportState.Saved;
        }

        public DialogResult SaveReportAs()
        {
            if (Report == null) return DialogResult.Cancel;
            using (var dlg = new SaveFileDialog { Filter = "Xml-Dateien|*.xml|Report-Dateien|*.repx|Alle Dateien|*.*", FileName = Path.GetFileName(FullFileName()) })
            {
                var r = dlg.ShowDialog(FindForm());
                if (r != DialogResult.OK) return r;
                FileName = dlg.FileName;
                Report.SaveLayout(dlg.FileName);
                ReportState = ReportState.Saved;
                return r;
            }
        }

        // Makes this panel the active document.
        public new bool Focus()
        {
            controller?.Activate(this);
            return base.Focus();
        }

        // Rebuilds the tree of the report.
        public override void Refresh()
        {
            filling = true;
            try
            {
                var selected = tree.SelectedNode?.Tag;
                tree.BeginUpdate();
                tree.Nodes.Clear();
                if (Report != null)
                {
                    SiteAll(Report);
                    var root = new TreeNode(Label(Report)) { Tag = Report };
                    if (Report.DataSource != null) root.Nodes.Add(new TreeNode("DataSource: " + Label(Report.DataSource)) { Tag = Report.DataSource });
                    foreach (var c in Report.ComponentStorage.Where(c => c != Report.DataSource)) root.Nodes.Add(new TreeNode(Label(c)) { Tag = c });
                    foreach (var band in Report.Controls) root.Nodes.Add(Node(band));
                    tree.Nodes.Add(root);
                    tree.ExpandAll();
                    tree.SelectedNode = Find(tree.Nodes, selected) ?? root;
                }
                tree.EndUpdate();
            }
            finally { filling = false; }
            base.Refresh();
        }

        internal static string Label(object o)
        {
            var name = o is XRControl c ? c.Name : TypeDescriptor.GetProperties(o).Find("Name", false)?.GetValue(o) as string;
            return string.IsNullOrEmpty(name) ? "(" + o.GetType().Name + ")" : name + " (" + o.GetType().Name + ")";
        }

        static TreeNode Node(XRControl c)
        {
            var n = new TreeNode(Label(c)) { Tag = c };
            foreach (var child in c.Controls) n.Nodes.Add(Node(child));
            return n;
        }

        static TreeNode Find(TreeNodeCollection nodes, object tag)
        {
            if (tag == null) return null;
            foreach (TreeNode n in nodes)
            {
                if (n.Tag == tag) return n;
                var f = Find(n.Nodes, tag);
                if (f != null) return f;
            }
            return null;
        }

        #region Editing
        Band TargetBand()
        {
            var sel = selection.FirstOrDefault() as XRControl;
            for (var c = sel; c != null; c = c.Parent) if (c is Band b && !(b is XtraReportBase)) return b;
            var band = Report.Bands.FirstOrDefault(b => b is DetailBand) ?? Report.Bands.FirstOrDefault(b => !(b is XtraReportBase));
            if (band == null) { band = new DetailBand { Name = "Detail", HeightF = Report.Dpi }; Report.Bands.Add(band); SiteOne(band); }
            return band;
        }

        string UniqueName(string baseName)
        {
            var names = new HashSet<string>(FktAll(Report).Select(c => c.Name ?? ""), StringComparer.OrdinalIgnoreCase);
            for (int i = 1; ; i++) if (!names.Contains(baseName + i)) return baseName + i;
        }

        static IEnumerable<XRControl> FktAll(XRControl c) { yield return c; foreach (var ch in c.Controls) foreach (var x in FktAll(ch)) yield return x; }

        // Adds a control of the type to the selected band (or the detail band), below its controls;
        // a component that is no control becomes the report's data source (when it has none).
        internal void AddComponent(Type type)
        {
            if (Report == null || type == null) return;
            var o = Activator.CreateInstance(type);
            if (o is XRControl c && !(o is Band))
            {
                var band = TargetBand();
                float dpi = Report.Dpi;
                float top = band.Controls.Count > 0 ? band.Controls.Max(x => x.BoundsF.Bottom) : 0f;
                c.Name = UniqueName(type.Name.StartsWith("XR") ? type.Name.Substring(2).ToLowerInvariant() : type.Name.ToLowerInvariant());
                if (c is XRTable table)
                {
                    var row = new XRTableRow { Name = UniqueName("tableRow"), BoundsF = new RectangleF(0, 0, 3 * dpi, dpi / 4) };
                    table.Rows.Add(row);
                    for (int i = 0; i < 3; i++) row.Cells.Add(new XRTableCell { Name = UniqueName("tableCell"), BoundsF = new RectangleF(i * dpi, 0, dpi, dpi / 4) });
                    c.BoundsF = new RectangleF(0, top, 3 * dpi, dpi / 4);
                }
                else
                {
                    c.BoundsF = new RectangleF(0, top, 1.5f * dpi, dpi / 4);
                    if (c is XRLabel && string.IsNullOrEmpty(c.Text)) c.Text = c.Name;
                }
                band.Controls.Add(c);
                if (band.HeightF < c.BoundsF.Bottom) band.HeightF = c.BoundsF.Bottom;
                SiteAll(c);
                ReportState = ReportState.Changed;
                Refresh();
                SetSelection(new object[] { c });
                tree.SelectedNode = Find(tree.Nodes, c);
            }
            else if (o is IComponent comp)
            {
                Report.ComponentStorage.Add(comp);
                if (Report.DataSource == null) Report.DataSource = comp;
                SiteOne(comp);
                ReportState = ReportState.Changed;
                Refresh();
            }
        }

        // Adds a label bound to a data member of the report's data source.
        internal void AddBoundLabel(string dataMember)
        {
            if (Report == null || string.IsNullOrEmpty(dataMember)) return;
            AddComponent(typeof(XRLabel));
            if (selection.FirstOrDefault() is XRLabel l)
            {
                l.Text = "[" + dataMember + "]";
                l.DataBindings.Add(new XRBinding("Text", null, dataMember));
                Refresh();
            }
        }

        void DeleteComponent(XRControl c)
        {
            c.Parent?.Controls.Remove(c);
            if (c.Site is DesignSite) { c.Site = null; sited.Remove(c); }
            ReportState = ReportState.Changed;
            Refresh();
            SetSelection(Report != null ? new object[] { Report } : new object[0]);
        }
        #endregion

        #region Preview
        void ShowPreview()
        {
            if (Report == null) { viewer.DocumentSource = null; return; }
            try
            {
                XtraReport preview;
                using (var ms = new MemoryStream())
                {
                    ReportLayoutXml.Save(Report, ms);
                    ms.Position = 0;
                    preview = ReportLayoutXml.Create(ms);
                }
                if (preview.DataSource == null) preview.DataSource = Report.DataSource;
                Tabs.PreviewReport = preview;
                Tabs.RaisePreviewReportCreated();
                preview.CreateDocument();
                viewer.DocumentSource = preview;
            }
            catch (Exception ex) { viewer.ShowMessage(ex.Message); }
        }
        #endregion

        #region Siting (edits in a property grid mark the report changed)
        void SiteAll(XtraReport report)
        {
            if (report == null) return;
            foreach (var c in FktAll(report)) SiteOne(c);
            foreach (var c in report.ComponentStorage) SiteOne(c);
            if (report.DataSource is IComponent ds) SiteOne(ds);
        }
        void SiteAll(XRControl c) { foreach (var x in FktAll(c)) SiteOne(x); }
        void SiteOne(IComponent c)
        {
            if (c == null || c.Site != null) return;
            c.Site = new DesignSite(this, c);
            sited.Add(c);
        }
        void Unsite()
        {
            foreach (var c in sited) if (c.Site is DesignSite) c.Site = null;
            sited.Clear();
        }

        internal void OnComponentChanged()
        {
            if (Report != null) ReportState = ReportState.Changed;
        }

        sealed class DesignSite : ISite
        {
            readonly XRDesignPanel panel;
            public DesignSite(XRDesignPanel panel, IComponent component) { this.panel = panel; Component = component; }
            public IComponent Component { get; }
            public IContainer Container => null;
            public bool DesignMode => true;
            public string Name
            {
                get => Component is XRControl c ? c.Name : TypeDescriptor.GetProperties(Component).Find("Name", false)?.GetValue(Component) as string;
                set { if (Component is XRControl c) c.Name = value; }
            }
            public object GetService(Type serviceType) => panel.Services.GetService(serviceType);
        }

        sealed class DesignServices : IServiceProvider
        {
            readonly XRDesignPanel panel;
            public DesignServices(XRDesignPanel panel) { this.panel = panel; }
            public object GetService(Type serviceType)
            {
                if (serviceType == typeof(IComponentChangeService)) return panel.ChangeService;
                if (serviceType == typeof(ReportTabControl)) return panel.Tabs;
                if (serviceType == typeof(XRDesignPanel)) return panel;
                return panel.controller?.GetService(serviceType);
            }
        }

        internal sealed class DesignChangeService : IComponentChangeService
        {
            readonly XRDesignPanel panel;
            public DesignChangeService(XRDesignPanel panel) { this.panel = panel; }
            public event ComponentEventHandler ComponentAdded, ComponentAdding, ComponentRemoved, ComponentRemoving;
            public event ComponentChangedEventHandler ComponentChanged;
            public event ComponentChangingEventHandler ComponentChanging;
            public event ComponentRenameEventHandler ComponentRename;
            public void OnComponentChanged(object component, MemberDescriptor member, object oldValue, object newValue)
            {
                ComponentChanged?.Invoke(this, new ComponentChangedEventArgs(component, member, oldValue, newValue));
                panel.OnComponentChanged();
                if (member?.Name == "Name") panel.Refresh();
            }
            public void OnComponentChanging(object component, MemberDescriptor member) => ComponentChanging?.Invoke(this, new ComponentChangingEventArgs(component, member));
        }
        #endregion
    }

    // The field list: the data members of the active report's data source.
    public partial class XRDesignFieldList : UserControl
    {
        readonly FieldListTreeView tree = new FieldListTreeView { Dock = DockStyle.Fill, HideSelection = false };
        XRDesignPanel panel;
        public XRDesignFieldList()
        {
            Controls.Add(tree);
            tree.NodeMouseDoubleClick += (s, e) => { if (e.Node is DataMemberListNode n) panel?.AddBoundLabel(n.DataMember); };
            tree.NodeMouseClick += (s, e) =>
            {
                if (e.Button != MouseButtons.Right) return;
                tree.SelectedNode = e.Node;
                tree.Focus();
                ActiveControl = tree;
                DesignMenu.Show(panel?.Controller, MenuKind.DataFieldList, new MenuItemDescriptionCollection(), tree, e.Location);
            };
        }

        internal void ShowPanel(XRDesignPanel panel)
        {
            this.panel = panel;
            tree.BeginUpdate();
            tree.Nodes.Clear();
            var report = panel?.Report;
            if (report?.DataSource != null)
            {
                var root = new TreeNode(report.DataSource is Component c && c.Site != null ? c.Site.Name ?? "" : report.DataSource.GetType().Name);
                AddMembers(root.Nodes, RowType(report.DataSource, report.DataMember), "", 0);
                tree.Nodes.Add(root);
                root.Expand();
            }
            tree.EndUpdate();
        }

        static Type ItemType(Type t)
        {
            if (t == null || t == typeof(string)) return t;
            var en = t.GetInterfaces().Concat(new[] { t }).FirstOrDefault(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>));
            return en != null ? en.GetGenericArguments()[0] : t;
        }

        // The type of the rows below the data member (for type-bound data sources).
        static Type RowType(object dataSource, string dataMember)
        {
            Type t = dataSource is DevExpress.DataAccess.ObjectBinding.ObjectDataSource ods
                ? ods.DataSource as Type ?? ods.DataSource?.GetType()
                : dataSource as Type ?? dataSource.GetType();
            foreach (var seg in (dataMember ?? "").Split(new[] { '.' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var p = ItemType(t)?.GetProperty(seg);
                if (p == null) break;
                t = p.PropertyType;
            }
            return ItemType(t);
        }

        static void AddMembers(TreeNodeCollection nodes, Type t, string prefix, int depth)
        {
            if (t == null || depth > 2) return;
            foreach (var p in t.GetProperties().Where(p => p.GetIndexParameters().Length == 0).OrderBy(p => p.Name))
            {
                var n = new DataMemberListNode(p.Name, prefix + p.Name);
                if (!ReportData.IsSimple(p.PropertyType)) AddMembers(n.Nodes, ItemType(p.PropertyType), prefix + p.Name + ".", depth + 1);
                nodes.Add(n);
            }
        }
    }

    // The report's DataSource in the property grid: a drop-down of the report's components (the data
    // sources added from the toolbox) and none; the choice becomes the report's data source.
    internal class ReportDataSourceEditor : UITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) => UITypeEditorEditStyle.DropDown;
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            var report = (context?.Instance as XRControl)?.RootReport;
            if (report == null) return value;
            var sources = new object[] { null }.Concat(report.ComponentStorage).ToList();
            if (value != null && !sources.Contains(value)) sources.Add(value);
            return DataAccess.ObjectBinding.HighlightedClassEditor.Choose(provider, sources, o => o == null ? "(keine)" : XRDesignPanel.Label(o), value);
        }
    }
    #endregion

    #region Ribbon and bar items
    // Runs its report command on the active panel when clicked.
    public partial class CommandBarItem : BarButtonItem
    {
        public ReportCommand Command { get; set; }
        internal XRDesignMdiController Controller { get; set; }
        protected override void OnClick(BarItemLink link)
        {
            base.OnClick(link);
            Controller?.ExecActiveCommand(Command);
        }
    }
    public partial class CommandColorBarItem : CommandBarItem
    {
        public Utils.DefaultBoolean CloseSubMenuOnClickMode { get; set; }
    }
    public partial class ScriptsCommandBarItem : CommandBarItem { }

    // A group of buttons (its links stand in a drop-down).
    public partial class XRDesignBarButtonGroup : BarLinkContainerItem { }

    // Lists the dock panels of its dock manager to show or hide them.
    public partial class BarDockPanelsListItem : BarLinkContainerItem
    {
        public DockManager DockManager { get; set; }
        public bool ShowCustomizationItem { get; set; }
        public bool ShowDockPanels { get; set; } = true;
        public bool ShowToolbars { get; set; }
        protected override void OnGetItemData()
        {
            ItemLinks.Clear();
            if (ShowDockPanels && DockManager != null)
                foreach (var p in AllPanels(DockManager.RootPanels))
                {
                    var panel = p;
                    var item = new BarCheckItem { Caption = string.IsNullOrEmpty(p.Text) ? p.Name : p.Text, Checked = p.Visible };
                    item.CheckedChanged += (s, e) => panel.Visible = item.Checked;
                    ItemLinks.Add(item);
                }
            base.OnGetItemData();
        }
        static IEnumerable<DockPanel> AllPanels(IEnumerable<DockPanel> roots)
        {
            foreach (var r in roots)
            {
                var children = r.ChildPanels.ToList();
                if (children.Count == 0) yield return r;
                foreach (var c in AllPanels(children)) yield return c;
            }
        }
    }

    // Links the command items of a ribbon to the designer: they run their commands on the active panel
    // and are enabled while a panel is open (new and open always).
    public partial class XRDesignRibbonController : Component, ISupportInitialize, IDesignPanelListener
    {
        XRDesignMdiController controller;
        public XRDesignRibbonController(IContainer container) { container?.Add(this); }
        public XtraBars.Ribbon.RibbonControl RibbonControl { get; set; }
        public XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar { get; set; }
        public XRDesignDockManager XRDesignDockManager { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
        IEnumerable<CommandBarItem> Items => RibbonControl?.Items.Cast<object>().OfType<CommandBarItem>() ?? Enumerable.Empty<CommandBarItem>();
        void IDesignPanelListener.Attach(XRDesignMdiController c)
        {
            controller = c;
            foreach (var i in Items) i.Controller = c;
        }
        void IDesignPanelListener.ActivePanelChanged(XRDesignPanel panel)
        {
            foreach (var i in Items)
                i.Enabled = panel != null || i.Command == ReportCommand.NewReport || i.Command == ReportCommand.OpenFile || i.Command == ReportCommand.NewReportWizard;
        }
    }

    public partial class XRDesignDockManager : DockManager, IDesignPanelListener
    {
        public XRDesignDockManager(IContainer container) : base(container) { }
        public Utils.ImageCollectionStreamer ImageStream { get; set; }
        void IDesignPanelListener.Attach(XRDesignMdiController c) { }
        void IDesignPanelListener.ActivePanelChanged(XRDesignPanel panel) { }
    }

    public partial class XRDesignRibbonPage : XtraBars.Ribbon.RibbonPage { }
    public partial class XRToolboxRibbonPage : XtraBars.Ribbon.RibbonPage { }
    public partial class XRHtmlRibbonPage : XtraBars.Ribbon.RibbonPage { }
    public partial class XRDesignRibbonPageGroup : XtraBars.Ribbon.RibbonPageGroup
    {
        public XRDesignRibbonPageGroupKind Kind { get; set; }
    }
    public partial class XRToolboxPageCategory : XtraBars.Ribbon.RibbonPageCategory { }
    public partial class RecentlyUsedItemsComboBox : XtraEditors.Repository.RepositoryItemComboBox
    {
        public Utils.AppearanceObject AppearanceDropDown { get; } = new Utils.AppearanceObject();
    }
    public partial class DesignRepositoryItemComboBox : XtraEditors.Repository.RepositoryItemComboBox
    {
        public bool AutoComplete { get; set; } = true;
    }
    #endregion

    #region Dock panels
    public partial class DesignControlContainer : ControlContainer { }

    // A dock panel of the designer; its content goes into the DesignControlContainer added to it.
    public partial class DesignDockPanel : DockPanel, IDesignPanelListener
    {
        protected XRDesignMdiController Controller { get; private set; }
        protected XRDesignPanel Panel { get; private set; }
        protected virtual Control CreateContent() => null;
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is DesignControlContainer dc && dc.Controls.Count == 0)
            {
                var content = CreateContent();
                if (content != null) { content.Dock = DockStyle.Fill; dc.Controls.Add(content); }
            }
        }
        protected Control Content => Controls.OfType<DesignControlContainer>().FirstOrDefault()?.Controls.Cast<Control>().FirstOrDefault();
        void IDesignPanelListener.Attach(XRDesignMdiController c) { Controller = c; OnAttached(); }
        void IDesignPanelListener.ActivePanelChanged(XRDesignPanel panel) { var old = Panel; Panel = panel; OnPanelChanged(old, panel); }
        protected virtual void OnAttached() { }
        protected virtual void OnPanelChanged(XRDesignPanel oldPanel, XRDesignPanel panel) { }
    }

    public partial class FieldListDockPanel : DesignDockPanel
    {
        protected override Control CreateContent() => new XRDesignFieldList();
        protected override void OnPanelChanged(XRDesignPanel oldPanel, XRDesignPanel panel)
        {
            if (oldPanel != null) { oldPanel.SelectionChanged -= Refill; oldPanel.ChangeService.ComponentChanged -= Refill; }
            if (panel != null) { panel.SelectionChanged += Refill; panel.ChangeService.ComponentChanged += Refill; }
            (Content as XRDesignFieldList)?.ShowPanel(panel);
        }
        void Refill(object sender, EventArgs e) => (Content as XRDesignFieldList)?.ShowPanel(Panel);
        public override void Refresh() { (Content as XRDesignFieldList)?.ShowPanel(Panel); base.Refresh(); }
    }

    // Shows the selection of the active panel.
    public partial class PropertyGridDockPanel : DesignDockPanel
    {
        protected override Control CreateContent()
        {
            var grid = new PropertyGrid();
            grid.PropertyValueChanged += (s, e) => { if (Panel != null) { Panel.ReportState = ReportState.Changed; Panel.Refresh(); } };
            return grid;
        }
        protected override void OnPanelChanged(XRDesignPanel oldPanel, XRDesignPanel panel)
        {
            if (oldPanel != null) oldPanel.SelectionChanged -= ShowSelection;
            if (panel != null) panel.SelectionChanged += ShowSelection;
            ShowSelection(this, EventArgs.Empty);
        }
        void ShowSelection(object sender, EventArgs e) { if (Content is PropertyGrid g) g.SelectedObjects = Panel?.GetSelectedComponents() ?? new object[0]; }
        public override void Refresh() { ShowSelection(this, EventArgs.Empty); base.Refresh(); }
    }

    // The toolbox items; a double-click adds one to the active report.
    public partial class ToolBoxDockPanel : DesignDockPanel
    {
        protected override Control CreateContent()
        {
            var list = new ListBox { IntegralHeight = false };
            list.DoubleClick += (s, e) => { if (list.SelectedItem is ToolboxEntry t) Panel?.AddComponent(ResolveType(t.Item)); };
            return list;
        }
        static Type ResolveType(ToolboxItem item) => item.TypeName == null ? null : ReportLayoutXml.ResolveType(item.TypeName + (item.AssemblyName != null ? ", " + item.AssemblyName.Name : ""));
        protected override void OnAttached() { Controller.Toolbox.Changed += (s, e) => Fill(); Fill(); }
        void Fill()
        {
            if (!(Content is ListBox list) || Controller == null) return;
            list.Items.Clear();
            foreach (var kv in Controller.Toolbox.Items) list.Items.Add(new ToolboxEntry(kv.Key, kv.Value));
        }
        sealed class ToolboxEntry
        {
            public ToolboxEntry(string category, ToolboxItem item) { Category = category; Item = item; }
            public string Category { get; }
            public ToolboxItem Item { get; }
            public override string ToString() => string.IsNullOrEmpty(Item.DisplayName) ? Item.TypeName.Substring(Item.TypeName.LastIndexOf('.') + 1) : Item.DisplayName; // the class name, as the narrow toolbox shows it
        }
    }

    public partial class ReportExplorerDockPanel : DesignDockPanel { }
    public partial class ReportGalleryDockPanel : DesignDockPanel { }
    public partial class GroupAndSortDockPanel : DesignDockPanel { }
    public partial class ErrorListDockPanel : DesignDockPanel { }
    #endregion
}

namespace DevExpress.XtraReports.UserDesigner.Native
{
    // The document control of a design panel (the panel is its only child).
    public partial class XRDesignPanelContainerControl : ContainerControl
    {
        public XRDesignPanelContainerControl(XRDesignPanel designPanel)
        {
            DesignPanel = designPanel;
            designPanel.Dock = DockStyle.Fill;
            Controls.Add(designPanel);
        }
        public XRDesignPanel DesignPanel { get; }
    }
}
