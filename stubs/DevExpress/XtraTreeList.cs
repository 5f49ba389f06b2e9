// Stand-in for DevExpress DevExpress.XtraTreeList (and .Columns, .Nodes, .Menu), written from the callers.
// A TreeList shows its nodes in an inner TreeView (node text = the visible columns' display texts); nodes come from
// DataSource (KeyFieldName/ParentFieldName) or are appended by code.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList.Columns
{
    public enum FixedStyle { None, Left, Right }
    public partial class TreeListOptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool FixedWidth { get; set; }
        public bool AllowFocus { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public DefaultBoolean Printable { get; set; }
    }
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class TreeListColumn : Component
    {
        string caption = "", fieldName = "";
        bool visible;
        int visibleIndex = -1;
        public TreeListColumn() { }
        public TreeList TreeList { get; internal set; }
        void Changed() => TreeList?.RefreshTexts();
        public string Name { get; set; } = "";
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; Changed(); } }
        public string Caption { get => caption; set { caption = value ?? ""; Changed(); } }
        public string CustomizationCaption { get; set; } = "";
        public bool Visible { get => visible; set { visible = value; if (value && visibleIndex < 0) visibleIndex = TreeList?.Columns.Cast<TreeListColumn>().Count(c => c.visible && c != this) ?? 0; if (!value) visibleIndex = -1; Changed(); } }
        public int VisibleIndex { get => visible ? visibleIndex : -1; set { visibleIndex = value; visible = value >= 0; Changed(); } }
        /// <summary>
        /// Width only round-trips through the saved layout: node text ignores it and no
        /// ColumnWidthChanged is raised, whereas DevExpress resizes the column and raises that
        /// event.
        /// </summary>
        public int Width { get; set; } = 75;
        public int AbsoluteIndex => TreeList?.Columns.IndexOf(this) ?? -1;
        public RepositoryItem ColumnEdit { get; set; }
        public FormatInfo Format { get; } = new FormatInfo();
        /// <summary>
        /// SortOrder and SortIndex are only stored; nodes stay in data source or append order,
        /// unlike DevExpress, which sorts them.
        /// </summary>
        public Data.ColumnSortOrder SortOrder { get; set; }
        public int SortIndex { get; set; } = -1;
        public XtraGrid.ColumnSortMode SortMode { get; set; }
        public XtraGrid.ColumnFilterMode FilterMode { get; set; }
        public TreeListOptionsColumn OptionsColumn { get; } = new TreeListOptionsColumn();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public object Tag { get; set; }
        public string ToolTip { get; set; } = "";
        public FixedStyle Fixed { get; set; }
        public Type ColumnType => TreeList?.GetColumnType(this) ?? typeof(object);
        public string GetCaption() => caption != "" ? caption : XtraGrid.Columns.GridColumn.SplitName(fieldName);
        public string GetTextCaption() => GetCaption();
        /// <summary>
        /// BestFit does nothing here; DevExpress sizes the column to its content.
        /// </summary>
        public void BestFit() { }
        public override string ToString() => GetCaption();
    }
    public partial class TreeListColumnCollection : CollectionBase, IEnumerable<TreeListColumn>
    {
        readonly TreeList treeList;
        public TreeListColumnCollection(TreeList treeList) { this.treeList = treeList; }
        public TreeListColumn this[int index] => (TreeListColumn)List[index];
        public TreeListColumn this[string fieldName] => ColumnByFieldName(fieldName);
        public TreeListColumn ColumnByFieldName(string fieldName) => InnerList.Cast<TreeListColumn>().FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        public TreeListColumn ColumnByName(string name) => InnerList.Cast<TreeListColumn>().FirstOrDefault(c => c.Name == name);
        public TreeListColumn Add() { var c = new TreeListColumn(); Add(c); return c; }
        public void Add(TreeListColumn column) { column.TreeList = treeList; List.Add(column); treeList.RefreshTexts(); }
        public void AddRange(TreeListColumn[] columns) { foreach (var c in columns) { c.TreeList = treeList; List.Add(c); } treeList.RefreshTexts(); }
        public void Remove(TreeListColumn column) { List.Remove(column); treeList.RefreshTexts(); }
        public bool Contains(TreeListColumn column) => List.Contains(column);
        public int IndexOf(TreeListColumn column) => List.IndexOf(column);
        IEnumerator<TreeListColumn> IEnumerable<TreeListColumn>.GetEnumerator() => InnerList.Cast<TreeListColumn>().GetEnumerator();
    }
    public partial class TreeListColumnVisibleCollection : List<TreeListColumn> { public TreeListColumnVisibleCollection(IEnumerable<TreeListColumn> c) : base(c) { } }
}

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>A node: its data record (bound) or its values (unbound), its child nodes and its TreeView node.</summary>
    public partial class TreeListNode
    {
        /// <summary>
        /// Ids come from one counter shared by every tree list and keep rising across rebinds, so a
        /// bound node's Id is not its record's index in the data source as in DevExpress, and
        /// GetRow looks up these Ids.
        /// </summary>
        static int nextId;
        internal TreeNode view;
        internal object record;
        internal readonly Dictionary<TreeListColumn, object> values = new Dictionary<TreeListColumn, object>();
        public TreeListNode(int id, TreeListNodes owner) { Id = id; Owner = owner; Nodes = new TreeListNodes(owner?.TreeList, this); }
        internal TreeListNode(TreeListNodes owner) : this(nextId++, owner) { }
        public int Id { get; }
        public TreeListNodes Owner { get; internal set; }
        public TreeListNodes Nodes { get; }
        public TreeList TreeList => Owner?.TreeList;
        public TreeListNode ParentNode => Owner?.ParentNode;
        public int Level => ParentNode == null ? 0 : ParentNode.Level + 1;
        public bool HasChildren => Nodes.Count > 0;
        public bool HasAsParent(TreeListNode node) { for (var p = ParentNode; p != null; p = p.ParentNode) if (p == node) return true; return false; }
        public object Tag { get; set; }
        public bool Expanded { get => view?.IsExpanded ?? expanded; set { expanded = value; if (view != null) { if (value) view.Expand(); else view.Collapse(); } } }
        bool expanded;
        public bool Checked { get => view?.Checked ?? check; set { check = value; if (view != null) view.Checked = value; } }
        bool check;
        /// <summary>
        /// Visible is only stored; a node set invisible still shows in the inner TreeView, unlike
        /// DevExpress.
        /// </summary>
        public bool Visible { get; set; } = true;
        public bool Selected { get => TreeList?.Selection.Contains(this) ?? false; set { var t = TreeList; if (t == null) return; if (value) t.Selection.Add(this); else t.Selection.Remove(this); } }
        public bool Focused => TreeList?.FocusedNode == this;
        public object this[object columnOrField] { get => GetValue(columnOrField); set => SetValue(columnOrField, value); }
        public object GetValue(object columnOrField) => TreeList?.GetNodeValue(this, columnOrField);
        public void SetValue(object columnOrField, object value) => TreeList?.SetNodeValue(this, columnOrField, value);
        public string GetDisplayText(object columnOrField) => TreeList?.GetNodeDisplayText(this, columnOrField) ?? "";
        public void ExpandAll() { Expanded = true; foreach (TreeListNode n in Nodes) n.ExpandAll(); }
        public void CollapseAll() { Expanded = false; foreach (TreeListNode n in Nodes) n.CollapseAll(); }
        public int Index => Owner?.IndexOf(this) ?? -1;
    }
    public partial class TreeListNodes : IEnumerable<TreeListNode>, IEnumerable
    {
        readonly List<TreeListNode> list = new List<TreeListNode>();
        public TreeListNodes(TreeList treeList) { TreeList = treeList; }
        public TreeListNodes(TreeList treeList, TreeListNode parent) { TreeList = treeList; ParentNode = parent; }
        public TreeList TreeList { get; }
        public TreeListNode ParentNode { get; }
        public int Count => list.Count;
        public TreeListNode this[int index] => list[index];
        public TreeListNode Add() => Add((object)null);
        public TreeListNode Add(object nodeData) => TreeList.AppendNode(nodeData, ParentNode);
        public TreeListNode Add(params object[] nodeData) => TreeList.AppendNode(nodeData, ParentNode);
        internal void InnerAdd(TreeListNode n) { n.Owner = this; list.Add(n); }
        internal void InnerRemove(TreeListNode n) => list.Remove(n);
        public void Remove(TreeListNode node) => TreeList.DeleteNode(node);
        public void Clear() { foreach (var n in list.ToArray()) TreeList.DeleteNode(n); }
        public int IndexOf(TreeListNode node) => list.IndexOf(node);
        public bool Contains(TreeListNode node) => list.Contains(node);
        public TreeListNode[] ToArray() => list.ToArray();
        public IEnumerator<TreeListNode> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }
}

namespace DevExpress.XtraTreeList.Menu
{
    public partial class TreeListMenu : DXPopupMenu { public TreeListMenu(TreeList treeList) { TreeList = treeList; } public TreeList TreeList { get; } public TreeListMenuType MenuType { get; internal set; } }
}

namespace DevExpress.XtraTreeList
{
    public enum TreeListMenuType { User, Column, Node }
    public enum TreeListMultiSelectMode { RowSelect, CellSelect }
    public enum HitInfoType { None, Empty, Cell, Column, Row, RowIndicator, Button, CheckBox }
    public enum TreeListState { Regular }

    public partial class FocusedNodeChangedEventArgs : EventArgs { public FocusedNodeChangedEventArgs(TreeListNode oldNode, TreeListNode node) { Node = node; } public TreeListNode Node { get; } }
    public delegate void FocusedNodeChangedEventHandler(object sender, FocusedNodeChangedEventArgs e);
    public partial class NodeEventArgs : EventArgs { public NodeEventArgs(TreeListNode node) { Node = node; } public TreeListNode Node { get; } }
    public partial class ColumnChangedEventArgs : EventArgs { public ColumnChangedEventArgs(TreeListColumn column) { Column = column; } public TreeListColumn Column { get; } }
    public delegate void ColumnChangedEventHandler(object sender, ColumnChangedEventArgs e);
    public partial class CellValueChangedEventArgs : NodeEventArgs { public CellValueChangedEventArgs(TreeListColumn column, TreeListNode node, object value) : base(node) { Column = column; Value = value; } public TreeListColumn Column { get; } public object Value { get; } }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public partial class TreeListHitInfo
    {
        public TreeListNode Node { get; internal set; }
        public TreeListColumn Column { get; internal set; }
        public HitInfoType HitInfoType { get; internal set; }
        public bool InRow => HitInfoType == HitInfoType.Cell || HitInfoType == HitInfoType.Row;
        public bool InRowCell => HitInfoType == HitInfoType.Cell;
        public bool InRowIndicator => HitInfoType == HitInfoType.RowIndicator;
        public bool InColumnPanel => HitInfoType == HitInfoType.Column;
    }
    public partial class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(Menu.TreeListMenu menu, TreeListMenuType menuType, TreeListHitInfo hitInfo, Point point) { Menu = menu; MenuType = menuType; HitInfo = hitInfo; Point = point; }
        public Menu.TreeListMenu Menu { get; set; }
        public TreeListMenuType MenuType { get; }
        public TreeListHitInfo HitInfo { get; }
        public Point Point { get; }
        public bool Allow { get; set; } = true;
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    public partial class TreeListOptionsBehavior
    {
        /// <summary>
        /// Among these options only AutoPopulateColumns (read by Rebind) and PopulateServiceColumns
        /// (read by PopulateColumns) have an effect here; the rest are stored and never read.
        /// </summary>
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
        public bool AutoNodeHeight { get; set; } = true;
        public bool PopulateServiceColumns { get; set; }
        public EditorShowMode EditorShowMode { get; set; }
    }
    public partial class TreeListOptionsView
    {
        /// <summary>
        /// Of these view options only ShowCheckBoxes is read, when the view is rebuilt; there is no
        /// indicator, filter row or preview, and the even and odd row appearances are not applied.
        /// </summary>
        public bool AutoWidth { get; set; } = true;
        public bool ShowIndicator { get; set; } = true;
        public bool ShowCheckBoxes { get; set; }
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowPreview { get; set; }
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public DefaultBoolean ColumnHeaderAutoHeight { get; set; }
    }
    public partial class TreeListOptionsSelection { public bool MultiSelect { get; set; } public TreeListMultiSelectMode MultiSelectMode { get; set; } public bool EnableAppearanceFocusedCell { get; set; } = true; }
    public partial class TreeListOptionsFind { public bool AlwaysVisible { get; set; } public bool AllowFindPanel { get; set; } = true; public bool ShowCloseButton { get; set; } = true; }
    public partial class TreeListOptionsCustomization { public bool AllowSort { get; set; } = true; }
    public partial class TreeListOptionsLayout : XtraGrid.Views.Base.OptionsLayoutGrid { }
    public partial class TreeListOptionsMenu { public bool ShowConditionalFormattingItem { get; set; } }
    public partial class TreeListOptionsPrint { public bool AutoWidth { get; set; } = true; }
    public partial class TreeListOptionsDragAndDrop { public DragNodesMode DragNodesMode { get; set; } public bool AcceptOuterNodes { get; set; } }
    public enum DragNodesMode { None, Single, Multiple }
    public partial class TreeListAppearanceCollection { public AppearanceObject Row { get; } = new AppearanceObject(); public AppearanceObject FocusedRow { get; } = new AppearanceObject(); public AppearanceObject FocusedCell { get; } = new AppearanceObject(); public AppearanceObject Empty { get; } = new AppearanceObject(); }
    public partial class TreeListMultiSelection : List<TreeListNode> { public new void Add(TreeListNode n) { if (!Contains(n)) base.Add(n); } public void Set(TreeListNode n) { Clear(); if (n != null) Add(n); } }

    /// <summary>The tree: nodes in an inner TreeView; the API over them.</summary>
    [ToolboxItem(true)]
    public partial class TreeList : Control, ISupportInitialize
    {
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false, FullRowSelect = true, BorderStyle = BorderStyle.None };
        object dataSource;
        string keyFieldName = "ID", parentFieldName = "ParentID";
        TreeListNode focused;
        int updateCount, initCount;
        bool loaded;
        public TreeList()
        {
            Columns = new TreeListColumnCollection(this);
            Nodes = new TreeListNodes(this);
            Controls.Add(tree);
            Size = new Size(300, 200);
            tree.AfterSelect += (s, e) => { if (!rebuilding) FocusedNode = e.Node?.Tag as TreeListNode; };
            tree.MouseDown += (s, e) => { var n = tree.GetNodeAt(e.Location); if (n != null && e.Button == MouseButtons.Right) tree.SelectedNode = n; OnMouseDown(e); };
            tree.MouseUp += (s, e) => { OnMouseUp(e); if (e.Button == MouseButtons.Right) ShowMenu(e.Location); };
            tree.MouseMove += (s, e) => OnMouseMove(e);
            tree.MouseClick += (s, e) => OnMouseClick(e);
            tree.Click += (s, e) => OnClick(e);
            tree.DoubleClick += (s, e) => OnDoubleClick(e);
            tree.KeyDown += (s, e) => OnKeyDown(e);
            tree.KeyUp += (s, e) => OnKeyUp(e);
            tree.KeyPress += (s, e) => OnKeyPress(e);
        }
        public TreeListColumnCollection Columns { get; }
        public TreeListColumnVisibleCollection VisibleColumns => new TreeListColumnVisibleCollection(Columns.Cast<TreeListColumn>().Where(c => c.Visible).OrderBy(c => c.VisibleIndex));
        public TreeListNodes Nodes { get; }
        public TreeListMultiSelection Selection { get; } = new TreeListMultiSelection();
        public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
        public TreeListOptionsView OptionsView { get; } = new TreeListOptionsView();
        public TreeListOptionsSelection OptionsSelection { get; } = new TreeListOptionsSelection();
        public TreeListOptionsFind OptionsFind { get; } = new TreeListOptionsFind();
        public TreeListOptionsCustomization OptionsCustomization { get; } = new TreeListOptionsCustomization();
        public TreeListOptionsLayout OptionsLayout { get; } = new TreeListOptionsLayout();
        public TreeListOptionsMenu OptionsMenu { get; } = new TreeListOptionsMenu();
        public TreeListOptionsPrint OptionsPrint { get; } = new TreeListOptionsPrint();
        public TreeListOptionsDragAndDrop OptionsDragAndDrop { get; } = new TreeListOptionsDragAndDrop();
        public TreeListAppearanceCollection Appearance { get; } = new TreeListAppearanceCollection();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
        /// <summary>
        /// RowHeight, ColumnPanelRowHeight and Caption are only stored; the inner TreeView keeps
        /// its own row height and there is no column panel or caption.
        /// </summary>
        public int RowHeight { get; set; } = -1;
        public int ColumnPanelRowHeight { get; set; } = -1;
        public string Caption { get; set; } = "";
        public bool IsFindPanelVisible { get; private set; }
        /// <summary>
        /// The find panel is only a flag here: IsFindPanelVisible changes but no panel appears and
        /// nothing is filtered, unlike DevExpress.
        /// </summary>
        public void ShowFindPanel() => IsFindPanelVisible = true;
        public void HideFindPanel() => IsFindPanelVisible = false;
        /// <summary>
        /// No in-place editing exists: ActiveEditor is always null, State always Regular, and
        /// ShowEditor, PostEditor, CloseEditor and HideEditor do nothing, so ShownEditor is never
        /// raised.
        /// </summary>
        public XtraEditors.BaseEdit ActiveEditor => null;
        public TreeListState State => TreeListState.Regular;
        public bool IsLoading => initCount > 0;
        public TreeListColumn FocusedColumn { get; set; }
        public string KeyFieldName { get => keyFieldName; set { keyFieldName = value ?? ""; Rebind(); } }
        public string ParentFieldName { get => parentFieldName; set { parentFieldName = value ?? ""; Rebind(); } }
        public object RootValue { get; set; } = 0;
        /// <summary>
        /// DataMember is never read; binding always uses DataSource itself (or its IListSource
        /// list), unlike DevExpress, which picks the named list.
        /// </summary>
        public string DataMember { get; set; } = "";
        [AttributeProvider(typeof(IListSource))]
        public object DataSource { get => dataSource; set { if (ReferenceEquals(dataSource, value)) return; dataSource = value; Rebind(); DataSourceChanged?.Invoke(this, EventArgs.Empty); } }
        public TreeListNode FocusedNode
        {
            get => focused;
            set
            {
                if (ReferenceEquals(focused, value)) return;
                var old = focused;
                focused = value;
                if (!OptionsSelection.MultiSelect) Selection.Set(value);
                if (value?.view != null && tree.SelectedNode != value.view) tree.SelectedNode = value.view;
                else if (value == null && tree.SelectedNode != null) { rebuilding = true; tree.SelectedNode = null; rebuilding = false; }
                FocusedNodeChanged?.Invoke(this, new FocusedNodeChangedEventArgs(old, value));
                SelectionChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public event FocusedNodeChangedEventHandler FocusedNodeChanged;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event EventHandler DataSourceChanged, Load, SelectionChanged, ColumnPositionChanged, ShownEditor;
        public event ColumnChangedEventHandler ColumnWidthChanged, ColumnChanged;
        public event CellValueChangedEventHandler CellValueChanged;
        protected override void OnCreateControl() { base.OnCreateControl(); if (!loaded) { loaded = true; Load?.Invoke(this, EventArgs.Empty); } }
        public void BeginInit() => initCount++;
        public void EndInit() { if (--initCount <= 0) { initCount = 0; Rebind(); } }
        public void BeginUpdate() { updateCount++; tree.BeginUpdate(); }
        public void EndUpdate() { tree.EndUpdate(); if (--updateCount <= 0) { updateCount = 0; if (needsRebuild) { needsRebuild = false; RebuildView(); } else RefreshTexts(); } }
        public void ForceInitialize() => Rebind();
        public void RefreshDataSource() => Rebind();
        public void RefreshNode(TreeListNode node) { if (node?.view != null) node.view.Text = NodeText(node); }
        public void PostEditor() { }
        public void CloseEditor() { }
        public void ShowEditor() { }
        public void HideEditor() { }

        // ---- data ----
        PropertyDescriptorCollection ItemProperties()
        {
            var ds = dataSource is IListSource ls ? ls.GetList() : dataSource;
            if (ds is ITypedList tl) return tl.GetItemProperties(null);
            if (ds is IList l && l.Count > 0) return TypeDescriptor.GetProperties(l[0]);
            var et = ds?.GetType().GetInterfaces().FirstOrDefault(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>))?.GetGenericArguments()[0];
            return et != null ? TypeDescriptor.GetProperties(et) : null;
        }
        internal Type GetColumnType(TreeListColumn c) => ItemProperties()?.Find(c.FieldName, true)?.PropertyType ?? typeof(object);
        /// <summary>Builds the nodes from DataSource: KeyFieldName/ParentFieldName give the hierarchy.</summary>
        void Rebind()
        {
            if (initCount > 0 || dataSource == null) { if (dataSource == null && initCount == 0 && Nodes.Count > 0 && Nodes.All(n => n.record != null)) ClearNodes(); return; }
            var ds = dataSource is IListSource ls ? ls.GetList() : dataSource;
            var rows = (ds as IEnumerable)?.Cast<object>().ToList() ?? new List<object>();
            if (Columns.Count == 0 && OptionsBehavior.AutoPopulateColumns) PopulateColumns();
            var oldKey = focused == null ? null : GetNodeValue(focused, keyFieldName);
            BeginUpdate();
            try
            {
                ClearNodesQuiet();
                var props = ItemProperties();
                var keyP = props?.Find(keyFieldName, true); var parP = props?.Find(parentFieldName, true);
                var byKey = new Dictionary<object, TreeListNode>();
                var pending = new List<(TreeListNode node, object parent)>();
                foreach (var r in rows)
                {
                    var n = new TreeListNode(null) { record = r };
                    var key = keyP?.GetValue(r);
                    if (key != null && !byKey.ContainsKey(key)) byKey[key] = n;
                    pending.Add((n, parP?.GetValue(r)));
                }
                foreach (var (node, parent) in pending)
                {
                    TreeListNode p = null;
                    if (parent != null && !(parent is DBNull) && byKey.TryGetValue(parent, out var pn) && pn != node && !pn.HasAsParent(node)) p = pn;
                    (p?.Nodes ?? Nodes).InnerAdd(node);
                }
            }
            finally { EndUpdate(); }
            RebuildView();
            focused = null;
            var f = oldKey == null ? null : FindNodeByKeyID(oldKey);
            FocusedNode = f ?? (Nodes.Count > 0 ? Nodes[0] : null);
        }
        public void PopulateColumns()
        {
            var props = ItemProperties();
            if (props == null) return;
            int i = 0;
            foreach (PropertyDescriptor p in props)
            {
                if (!p.IsBrowsable || (!OptionsBehavior.PopulateServiceColumns && (p.Name == keyFieldName || p.Name == parentFieldName))) continue;
                if (typeof(IList).IsAssignableFrom(p.PropertyType) && p.PropertyType != typeof(byte[])) continue;
                var c = new TreeListColumn { FieldName = p.Name, Name = "col" + p.Name, TreeList = this };
                c.VisibleIndex = i++;
                Columns.Add(c);
            }
        }
        bool rebuilding;
        void RebuildView()
        {
            rebuilding = true;
            tree.BeginUpdate();
            try
            {
                tree.Nodes.Clear();
                tree.CheckBoxes = OptionsView.ShowCheckBoxes;
                void Add(TreeNodeCollection target, TreeListNodes nodes) { foreach (var n in nodes) { var v = new TreeNode(NodeText(n)) { Tag = n, Checked = n.Checked }; n.view = v; target.Add(v); Add(v.Nodes, n.Nodes); if (n.Expanded) v.Expand(); } }
                Add(tree.Nodes, Nodes);
            }
            finally { tree.EndUpdate(); rebuilding = false; }
        }
        internal void RefreshTexts()
        {
            if (updateCount > 0) return;
            void Walk(TreeListNodes ns) { foreach (var n in ns) { if (n.view != null) n.view.Text = NodeText(n); Walk(n.Nodes); } }
            Walk(Nodes);
        }
        string NodeText(TreeListNode n)
        {
            var cols = VisibleColumns;
            if (cols.Count == 0) return Convert.ToString(n.record ?? n.Tag ?? "");
            return string.Join("  |  ", cols.Select(c => GetNodeDisplayText(n, c)));
        }
        TreeListColumn ColumnOf(object columnOrField) => columnOrField as TreeListColumn ?? (columnOrField is int i && i >= 0 && i < Columns.Count ? Columns[i] : Columns.ColumnByFieldName(Convert.ToString(columnOrField)));
        internal object GetNodeValue(TreeListNode n, object columnOrField)
        {
            if (n == null) return null;
            var c = ColumnOf(columnOrField);
            if (c != null && n.values.TryGetValue(c, out var v)) return v;
            var field = c?.FieldName ?? Convert.ToString(columnOrField);
            if (n.record == null) return null;
            if (n.record is DataRowView drv) return drv.Row.Table.Columns.Contains(field) ? drv[field] : null;
            return XtraGrid.Views.Base.ColumnView.GetMemberValue(n.record, field);
        }
        internal void SetNodeValue(TreeListNode n, object columnOrField, object value)
        {
            var c = ColumnOf(columnOrField);
            var field = c?.FieldName ?? Convert.ToString(columnOrField);
            var p = n.record == null ? null : TypeDescriptor.GetProperties(n.record).Find(field, true);
            if (p != null && !p.IsReadOnly) p.SetValue(n.record, value);
            else if (c != null) n.values[c] = value;
            RefreshNode(n);
            if (c != null) CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(c, n, value));
        }
        internal string GetNodeDisplayText(TreeListNode n, object columnOrField)
        {
            var c = ColumnOf(columnOrField);
            var v = GetNodeValue(n, columnOrField);
            return c == null ? Convert.ToString(v) : c.ColumnEdit != null ? c.ColumnEdit.GetDisplayText(c.Format.FormatType != FormatType.None ? c.Format : c.ColumnEdit.DisplayFormat, v) : c.Format.GetDisplayText(v);
        }
        public object GetRowCellValue(TreeListNode node, TreeListColumn column) => GetNodeValue(node, column);
        public object GetRowCellValue(TreeListNode node, string fieldName) => GetNodeValue(node, fieldName);
        public void SetRowCellValue(TreeListNode node, TreeListColumn column, object value) => SetNodeValue(node, column, value);
        public void SetRowCellValue(TreeListNode node, string fieldName, object value) => SetNodeValue(node, fieldName, value);
        public void SetFocusedValue(object value) { if (focused != null && FocusedColumn != null) SetNodeValue(focused, FocusedColumn, value); }
        public object GetFocusedRowCellValue(TreeListColumn column) => GetNodeValue(focused, column);
        public object GetFocusedRowCellValue(string fieldName) => GetNodeValue(focused, fieldName);
        public string GetRowCellDisplayText(TreeListNode node, TreeListColumn column) => GetNodeDisplayText(node, column);
        public object GetFocusedRow() => focused?.record;
        public object GetRow(int nodeId) => FindNodeByID(nodeId)?.record;
        public TreeListNode FindNodeByKeyID(object keyID) => keyID == null ? null : FindNode(n => Equals(GetNodeValue(n, keyFieldName), keyID));
        public TreeListNode FindNodeByID(int nodeID) => FindNode(n => n.Id == nodeID);
        public TreeListNode FindNode(Predicate<TreeListNode> match) { TreeListNode Walk(TreeListNodes ns) { foreach (var n in ns) { if (match(n)) return n; var r = Walk(n.Nodes); if (r != null) return r; } return null; } return Walk(Nodes); }
        public List<TreeListNode> GetNodeList() { var l = new List<TreeListNode>(); void Walk(TreeListNodes ns) { foreach (var n in ns) { l.Add(n); Walk(n.Nodes); } } Walk(Nodes); return l; }

        // ---- unbound nodes ----
        /// <summary>Adds a node (nodeData: a data record, or the values of the columns by index).</summary>
        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode)
        {
            var owner = parentNode?.Nodes ?? Nodes;
            var n = new TreeListNode(owner);
            if (nodeData is object[] vals) { for (int i = 0; i < vals.Length && i < Columns.Count; i++) n.values[Columns[i]] = vals[i]; }
            else if (nodeData != null && !(nodeData is DBNull)) n.record = nodeData;
            owner.InnerAdd(n);
            if (updateCount == 0) { var v = new TreeNode(NodeText(n)) { Tag = n }; n.view = v; (parentNode?.view?.Nodes ?? tree.Nodes).Add(v); }
            else needsRebuild = true;
            return n;
        }
        bool needsRebuild;
        public void DeleteNode(TreeListNode node)
        {
            if (node?.Owner == null) return;
            if (node.record != null && dataSource is IList l && !l.IsFixedSize && !l.IsReadOnly) l.Remove(node.record);
            node.Owner.InnerRemove(node);
            node.view?.Remove();
            Selection.Remove(node);
            if (focused == node || (focused != null && focused.HasAsParent(node))) FocusedNode = tree.SelectedNode?.Tag as TreeListNode;
        }
        public void DeleteSelectedNodes() { foreach (var n in Selection.ToArray()) DeleteNode(n); if (Selection.Count == 0 && focused != null && !OptionsSelection.MultiSelect) DeleteNode(focused); }
        public void ClearNodes() { ClearNodesQuiet(); tree.Nodes.Clear(); FocusedNode = null; }
        void ClearNodesQuiet() { foreach (var n in Nodes.ToArray()) Nodes.InnerRemove(n); Selection.Clear(); }
        public bool MoveNode(TreeListNode sourceNode, TreeListNode destinationNode) => MoveNode(sourceNode, destinationNode, false);
        public bool MoveNode(TreeListNode sourceNode, TreeListNode destinationNode, bool modifySource)
        {
            if (sourceNode == null || sourceNode == destinationNode || (destinationNode != null && destinationNode.HasAsParent(sourceNode))) return false;
            sourceNode.Owner?.InnerRemove(sourceNode);
            (destinationNode?.Nodes ?? Nodes).InnerAdd(sourceNode);
            if (modifySource && sourceNode.record != null) { var p = TypeDescriptor.GetProperties(sourceNode.record).Find(parentFieldName, true); if (p != null && !p.IsReadOnly) p.SetValue(sourceNode.record, destinationNode == null ? RootValue : GetNodeValue(destinationNode, keyFieldName)); }
            RebuildView();
            return true;
        }
        public void ExpandAll() => tree.ExpandAll();
        public void CollapseAll() => tree.CollapseAll();
        public void SelectAll() { Selection.Clear(); foreach (var n in GetNodeList()) Selection.Add(n); SelectionChanged?.Invoke(this, EventArgs.Empty); }
        public void ClearSorting() { foreach (TreeListColumn c in Columns) c.SortOrder = Data.ColumnSortOrder.None; }
        /// <summary>
        /// Does nothing here; DevExpress sizes all columns to their content.
        /// </summary>
        public virtual void BestFitColumns() { }
        /// <summary>
        /// Steps to the next node in depth-first order, collapsed children included, where
        /// DevExpress moves to the next visible node; with no focused node IndexOf gives -1, so the
        /// first node is focused.
        /// </summary>
        public void MoveNext() { var l = GetNodeList(); var i = l.IndexOf(focused); if (i + 1 < l.Count) FocusedNode = l[i + 1]; }

        // ---- hit test / menus ----
        public TreeListHitInfo CalcHitInfo(Point pt)
        {
            var hi = new TreeListHitInfo();
            var h = tree.HitTest(pt);
            hi.Node = h.Node?.Tag as TreeListNode;
            // Column is always the first visible column, whatever the point's x, since nodes have
            // no cells; DevExpress gives the column under the point.
            hi.Column = VisibleColumns.FirstOrDefault();
            switch (h.Location)
            {
                case TreeViewHitTestLocations.Label: case TreeViewHitTestLocations.Image: case TreeViewHitTestLocations.RightOfLabel: hi.HitInfoType = HitInfoType.Cell; break;
                case TreeViewHitTestLocations.PlusMinus: hi.HitInfoType = HitInfoType.Button; break;
                case TreeViewHitTestLocations.StateImage: hi.HitInfoType = HitInfoType.CheckBox; break;
                // The indent left of a node is reported as RowIndicator; no indicator is drawn,
                // and Column is never reported since there are no column headers.
                case TreeViewHitTestLocations.Indent: hi.HitInfoType = HitInfoType.RowIndicator; break;
                default: hi.HitInfoType = hi.Node == null ? HitInfoType.Empty : HitInfoType.Row; break;
            }
            return hi;
        }
        public TreeListHitInfo GetCurrentHitInfo() => CalcHitInfo(tree.PointToClient(MousePosition));
        void ShowMenu(Point pt)
        {
            var hi = CalcHitInfo(pt);
            // Without column headers a Column menu is never built, unlike DevExpress's header
            // menu.
            var type = hi.Node != null ? TreeListMenuType.Node : TreeListMenuType.User;
            var menu = new Menu.TreeListMenu(this) { MenuType = type };
            var e = new PopupMenuShowingEventArgs(menu, type, hi, pt);
            PopupMenuShowing?.Invoke(this, e);
            if (e.Allow && e.Menu != null && e.Menu.Items.VisibleItemCount > 0) e.Menu.ShowPopup(tree, pt);
        }

        // layout persistence: columns' visibility/order/width
        public void SaveLayoutToXml(string xmlFile) => LayoutX().Save(xmlFile);
        /// <summary>
        /// The options argument is ignored in every overload taking it, so only the column data
        /// below is saved and restored.
        /// </summary>
        public void SaveLayoutToXml(string xmlFile, XtraGrid.Views.Base.OptionsLayoutBase options) => SaveLayoutToXml(xmlFile);
        public void SaveLayoutToStream(Stream s) => LayoutX().Save(s);
        public void SaveLayoutToStream(Stream s, XtraGrid.Views.Base.OptionsLayoutBase options) => SaveLayoutToStream(s);
        public void RestoreLayoutFromXml(string xmlFile) { if (File.Exists(xmlFile)) Restore(XElement.Load(xmlFile)); }
        public void RestoreLayoutFromXml(string xmlFile, XtraGrid.Views.Base.OptionsLayoutBase options) => RestoreLayoutFromXml(xmlFile);
        public void RestoreLayoutFromStream(Stream s) { try { Restore(XElement.Load(s)); } catch (System.Xml.XmlException) { } }
        public void RestoreLayoutFromStream(Stream s, XtraGrid.Views.Base.OptionsLayoutBase options) => RestoreLayoutFromStream(s);
        /// <summary>
        /// Does nothing here; DevExpress restores the layout from the registry key.
        /// </summary>
        public void RestoreLayoutFromRegistry(string path) { }
        /// <summary>
        /// The layout holds only each column's Name, FieldName, VisibleIndex and Width, in a format
        /// of this stub's own rather than DevExpress's layout XML.
        /// </summary>
        XElement LayoutX() => new XElement("TreeList", Columns.Cast<TreeListColumn>().Select(c => new XElement("Column", new XAttribute("Name", c.Name ?? ""), new XAttribute("FieldName", c.FieldName), new XAttribute("VisibleIndex", c.VisibleIndex), new XAttribute("Width", c.Width))));
        void Restore(XElement x)
        {
            BeginUpdate();
            try
            {
                foreach (var e in x.Elements("Column"))
                {
                    var c = Columns.ColumnByName((string)e.Attribute("Name")) ?? Columns.ColumnByFieldName((string)e.Attribute("FieldName"));
                    if (c == null) continue;
                    c.VisibleIndex = (int)e.Attribute("VisibleIndex"); c.Width = (int)e.Attribute("Width");
                }
            }
            finally { EndUpdate(); }
        }
        internal void RaiseColumnChanged(TreeListColumn c) { ColumnChanged?.Invoke(this, new ColumnChangedEventArgs(c)); ColumnWidthChanged?.Invoke(this, new ColumnChangedEventArgs(c)); ColumnPositionChanged?.Invoke(c, EventArgs.Empty); }
    }
}

// Members for DorraLor.Reports's group tree: drop modes and the drag arguments of a tree list.
namespace DevExpress.XtraTreeList
{
    public enum DropNodesMode { Default, Standard, Advanced }
    public partial class TreeListOptionsDragAndDrop
    {
        /// <summary>
        /// No drag and drop is wired to the inner TreeView, so these and DragNodesMode change
        /// nothing here, unlike DevExpress.
        /// </summary>
        public DropNodesMode DropNodesMode { get; set; }
        public bool CanCloneNodesOnDrop { get; set; }
    }

    // The drag arguments of a tree list: where the pointer is.
    public partial class DXDragEventArgs
    {
        public DXDragEventArgs(TreeListHitInfo hitInfo, DragEventArgs args) { HitInfo = hitInfo; Args = args; }
        public TreeListHitInfo HitInfo { get; }
        public DragEventArgs Args { get; }
    }
    public static partial class DXDragEventArgsExtension
    {
        public static DXDragEventArgs GetDXDragEventArgs(this TreeList treeList, DragEventArgs e)
            => new DXDragEventArgs(treeList.CalcHitInfo(treeList.PointToClient(new Point(e.X, e.Y))), e);
    }
}
