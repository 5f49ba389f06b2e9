// Stand-in for DevExpress DevExpress.XtraGrid (and .Views.Base, .Views.Grid, .Views.BandedGrid, .Columns, .Views.Grid.ViewInfo, .Registrator, .Menu), written from the callers.
// GridControl shows its DataSource rows through an inner DataGridView with the main view's visible columns;
// the views give the row API (row handle = row index of that DataGridView) and raise their events from it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Registrator;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid
{
    /// <summary>
    /// Imitates the XtraGrid grid control and its views on top of a WinForms DataGridView.
    /// GridControl owns the inner grid and one main view. A ColumnView binds the DataSource through
    /// a BindingSource, turns its visible GridColumns into DataGridView columns and serves the row
    /// API, using the inner grid's row index as the row handle. Changes to data, columns or layout
    /// end in ColumnView.Bind, which waits while a BeginInit or BeginUpdate count is above zero.
    /// WireGrid forwards the DataGridView's focus, edit, validation, mouse, key and sort events to
    /// the main view, and cell formatting and painting run RowStyle, RowCellStyle and
    /// CustomDrawCell.
    /// </summary>
    public enum ColumnSortMode { Default, Value, DisplayText, Custom }
    public enum ColumnFilterMode { Value, DisplayText }
    public enum FormatConditionEnum { None, Equal, NotEqual, Between, NotBetween, Less, Greater, GreaterOrEqual, LessOrEqual, Expression }

    public partial class GridLevelNode { public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection(); public string RelationName { get; set; } public BaseView LevelTemplate { get; set; } }
    public partial class GridLevelNodeCollection : List<GridLevelNode> { }
    public partial class GridLevelTree : GridLevelNode { }

    public partial class StyleFormatCondition
    {
        public StyleFormatCondition() { }
        public StyleFormatCondition(FormatConditionEnum condition, GridColumn column, object tag, object value1) { Condition = condition; Column = column; Tag = tag; Value1 = value1; }
        public StyleFormatCondition(FormatConditionEnum condition, GridColumn column, object tag, object value1, object value2) : this(condition, column, tag, value1) { Value2 = value2; }
        public StyleFormatCondition(FormatConditionEnum condition, GridColumn column, object tag, object value1, object value2, bool applyToRow) : this(condition, column, tag, value1, value2) { ApplyToRow = applyToRow; }
        public FormatConditionEnum Condition { get; set; }
        public GridColumn Column { get; set; }
        public object Tag { get; set; }
        public object Value1 { get; set; }
        public object Value2 { get; set; }
        public bool ApplyToRow { get; set; }
        public bool Enabled { get; set; } = true;
        public string Expression { get; set; } = "";
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }
    public partial class StyleFormatConditionCollection : List<StyleFormatCondition> { public void AddRange(StyleFormatCondition[] c) => base.AddRange(c); }

    public partial class GridSummaryItem
    {
        public GridSummaryItem() { }
        public GridSummaryItem(Data.SummaryItemType summaryType, string fieldName, string displayFormat) { SummaryType = summaryType; FieldName = fieldName; DisplayFormat = displayFormat; }
        public Data.SummaryItemType SummaryType { get; set; }
        public string FieldName { get; set; } = "";
        public string DisplayFormat { get; set; } = "";
        public object Tag { get; set; }
    }
    public partial class GridColumnSummaryItem : GridSummaryItem
    {
        public GridColumnSummaryItem() { }
        public GridColumnSummaryItem(Data.SummaryItemType summaryType, string fieldName, string displayFormat) : base(summaryType, fieldName, displayFormat) { }
    }
    public partial class GridGroupSummaryItem : GridSummaryItem
    {
        public GridGroupSummaryItem() { }
        /// <summary>
        /// showInColumn is dropped in this stub; DevExpress keeps it as the column under which the
        /// group summary is shown.
        /// </summary>
        public GridGroupSummaryItem(Data.SummaryItemType summaryType, string fieldName, GridColumn showInColumn, string displayFormat) : base(summaryType, fieldName, displayFormat) { }
    }
    public partial class GridGroupSummaryItemCollection : List<GridGroupSummaryItem> { public GridGroupSummaryItem Add(Data.SummaryItemType t, string field, GridColumn col, string fmt) { var i = new GridGroupSummaryItem(t, field, col, fmt); Add(i); return i; } }

    /// <summary>The grid: an inner DataGridView showing DataSource through MainView's visible columns.</summary>
    [ToolboxItem(true)]
    public partial class GridControl : Control, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        public const int NewItemRowHandle = int.MinValue + 1;
        public const int AutoFilterRowHandle = int.MinValue + 2;

        internal readonly DataGridView grid;
        BaseView mainView;
        object dataSource;
        string dataMember = "";
        int initCount;

        public GridControl()
        {
            grid = new MonoGrid
            {
                Dock = DockStyle.Fill, AutoGenerateColumns = false, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false, RowHeadersWidth = 24,
                BackgroundColor = SystemColors.Window, BorderStyle = BorderStyle.None, BindingContext = new BindingContext(),
                EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2,
            };
            Controls.Add(grid);
            navigator.Owner = this;
            Controls.Add(navigator);
            WireGrid();
            Size = new Size(400, 200);
            AvailableViews = new InfoCollection();
            RegisterAvailableViewsCore(AvailableViews);
            MainView = autoView = CreateDefaultView();
        }
        BaseView autoView;
        public DataGridView InnerGrid => grid;
        /// <summary>Mono takes any move onto the new-item row for the user entering it and adds a row to the list, also when the list
        /// moved it there: another grid on the same list added a row, or the last row was deleted. Only a grid whose rows match the list
        /// (all of them and the new-item row) is entered by the user.</summary>
        sealed class MonoGrid : DataGridView
        {
            protected override void OnUserAddedRow(DataGridViewRowEventArgs e)
            {
                var b = DataSource as BindingSource;
                if (b != null && b.Count != Rows.Count - 1) return;
                // The row left for it is kept first: Mono would cancel a row still being added (the view's AddNewRow) on entering the new-item row.
                b?.EndEdit();
                base.OnUserAddedRow(e);
            }
            // Enter posts the cell being edited and stays in its row, as the view does (it doesn't move on to the next row).
            protected override bool ProcessDataGridViewKey(KeyEventArgs e) => e.KeyCode == Keys.Enter ? EndEdit() || true : base.ProcessDataGridViewKey(e);
        }
        public InfoCollection AvailableViews { get; }
        protected virtual void RegisterAvailableViewsCore(InfoCollection collection)
        {
            collection.Add(new GridInfoRegistrator());
            collection.Add(new BandedGridInfoRegistrator());
        }
        protected virtual BaseView CreateDefaultView() => CreateView("GridView");
        /// <summary>A new view of a registered kind, initialized as the designer would.</summary>
        public BaseView CreateView(string name)
        {
            var reg = AvailableViews[name];
            var v = reg != null ? reg.CreateView(this) : new GridView(this);
            v.SetGridControl(this);
            v.InitializeNewCore();
            return v;
        }
        public BaseView MainView
        {
            get => mainView;
            set
            {
                if (ReferenceEquals(mainView, value)) return;
                mainView?.Detach();
                if (mainView != null && ReferenceEquals(mainView, autoView)) { ViewCollection.Remove(mainView); autoView = null; }
                mainView = value;
                if (value != null) { value.SetGridControl(this); if (!ViewCollection.Contains(value)) ViewCollection.Add(value); }
                Rebind();
            }
        }
        /// <summary>
        /// Setting FocusedView is ignored here and it always reads as the main view; DevExpress
        /// lets focus move to another view, such as a detail view.
        /// </summary>
        public BaseView FocusedView { get => mainView; set { } }
        public BaseView DefaultView => mainView;
        public ViewRepositoryCollection ViewCollection { get; } = new ViewRepositoryCollection();
        public BaseViewCollection Views => new BaseViewCollection(ViewCollection.Cast<BaseView>());
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        /// <summary>
        /// Nothing reads LevelTree or ShowOnlyPredefinedDetails in this stub, so no detail views
        /// are ever shown; DevExpress builds its master-detail levels from this tree.
        /// </summary>
        public GridLevelTree LevelTree { get; } = new GridLevelTree();
        public bool UseEmbeddedNavigator { get => navigator.Visible; set => navigator.Visible = value; }
        readonly XtraEditors.ControlNavigator navigator = new XtraEditors.ControlNavigator { Dock = DockStyle.Bottom, Visible = false };
        public XtraEditors.ControlNavigator EmbeddedNavigator => navigator;
        public bool ShowOnlyPredefinedDetails { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
        [AttributeProvider(typeof(IListSource)), DefaultValue(null)]
        public object DataSource
        {
            get => dataSource;
            set
            {
                if (ReferenceEquals(dataSource, value)) return;
                dataSource = value;
                Rebind();
                OnDataSourceChanged();
            }
        }
        public string DataMember { get => dataMember; set { dataMember = value ?? ""; Rebind(); } }
        public event EventHandler DataSourceChanged;
        public event EventHandler Load;
        public event KeyEventHandler ProcessGridKey;
        protected virtual void OnDataSourceChanged() { DataSourceChanged?.Invoke(this, EventArgs.Empty); mainView?.RaiseDataSourceChanged(); }
        internal void RaiseProcessGridKey(KeyEventArgs e) => ProcessGridKey?.Invoke(this, e);
        bool loaded;
        protected override void OnCreateControl() { base.OnCreateControl(); if (!loaded) { loaded = true; Load?.Invoke(this, EventArgs.Empty); } }
        internal void Rebind() { if (initCount == 0) (mainView as ColumnView)?.Bind(); }
        public void RefreshDataSource() => (mainView as ColumnView)?.RefreshData();
        public void BeginUpdate() => mainView?.BeginUpdate();
        public void EndUpdate() => mainView?.EndUpdate();
        public void ForceInitialize() => Rebind();
        public void BeginInit() => initCount++;
        public void EndInit() { if (--initCount <= 0) { initCount = 0; Rebind(); } }
        public bool IsLoading => initCount > 0;
        /// <summary>
        /// Printing does nothing in this stub; DevExpress opens a print preview or prints through
        /// its printing library.
        /// </summary>
        public void ShowPrintPreview() { }
        public void ShowRibbonPrintPreview() { }
        public void Print() { }
        /// <summary>Writes the visible columns and rows of the main view as CSV.</summary>
        public void ExportToCsv(string filePath) => (mainView as ColumnView)?.ExportToCsv(filePath);
        public GridControl CreateGrid() => new GridControl();
    }

    public partial class ViewRepositoryCollection : CollectionBase
    {
        public BaseView this[int index] => (BaseView)List[index];
        public int Add(BaseView view) => List.Add(view);
        public void AddRange(BaseView[] views) { foreach (var v in views) if (!List.Contains(v)) List.Add(v); }
        public bool Contains(BaseView view) => List.Contains(view);
        public void Remove(BaseView view) => List.Remove(view);
    }
    public partial class BaseViewCollection : List<BaseView> { public BaseViewCollection(IEnumerable<BaseView> views) : base(views) { } }
}

namespace DevExpress.XtraGrid.Registrator
{
    /// <summary>Which view class belongs to a view name.</summary>
    public partial class BaseInfoRegistrator
    {
        public virtual string ViewName => "BaseView";
        public virtual BaseView CreateView(GridControl grid) => new GridView(grid);
        public virtual Views.Base.ViewInfo.BaseViewInfo CreateViewInfo(BaseView view) => new Views.Base.ViewInfo.BaseViewInfo(view);
        public virtual Views.Base.Handler.BaseViewHandler CreateHandler(BaseView view) => new Views.Base.Handler.BaseViewHandler(view);
        protected virtual void RegisterViewPaintStyles() { }
    }
    public partial class GridInfoRegistrator : BaseInfoRegistrator
    {
        public override string ViewName => "GridView";
        public override BaseView CreateView(GridControl grid) => new GridView(grid);
        public override Views.Base.ViewInfo.BaseViewInfo CreateViewInfo(BaseView view) => new Views.Grid.ViewInfo.GridViewInfo((GridView)view);
    }
    public partial class BandedGridInfoRegistrator : GridInfoRegistrator
    {
        public override string ViewName => "BandedGridView";
        public override BaseView CreateView(GridControl grid) => new Views.BandedGrid.BandedGridView(grid);
        public override Views.Base.ViewInfo.BaseViewInfo CreateViewInfo(BaseView view) => new Views.BandedGrid.ViewInfo.BandedGridViewInfo((Views.BandedGrid.BandedGridView)view);
    }
    public partial class InfoCollection : CollectionBase
    {
        public BaseInfoRegistrator this[int index] => (BaseInfoRegistrator)List[index];
        public BaseInfoRegistrator this[string viewName] => InnerList.Cast<BaseInfoRegistrator>().LastOrDefault(r => r.ViewName == viewName);
        public int Add(BaseInfoRegistrator info) => List.Add(info);
    }
}

namespace DevExpress.XtraGrid.Views.Base.Handler
{
    public partial class BaseViewHandler { public BaseViewHandler(BaseView view) { View = view; } public BaseView View { get; } }
}

namespace DevExpress.XtraGrid.Views.Base.ViewInfo
{
    public partial class BaseViewInfo { public BaseViewInfo(BaseView view) { View = view; } public BaseView View { get; } public Rectangle Bounds => View.GridControl?.ClientRectangle ?? Rectangle.Empty; }
}

namespace DevExpress.XtraGrid.Columns
{
    public enum FixedStyle { None, Left, Right }

    public partial class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool FixedWidth { get; set; }
        public bool AllowFocus { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public DefaultBoolean AllowSort { get; set; }
        public DefaultBoolean AllowGroup { get; set; }
        public bool ShowCaption { get; set; } = true;
        public bool TabStop { get; set; } = true;
        public DefaultBoolean Printable { get; set; }
    }
    public partial class GridColumnSummaryItemCollection : List<GridColumnSummaryItem>
    {
        public GridColumnSummaryItem Add(Data.SummaryItemType t) { var i = new GridColumnSummaryItem(t, "", ""); Add(i); return i; }
        public GridColumnSummaryItem Add(Data.SummaryItemType t, string field, string fmt) { var i = new GridColumnSummaryItem(t, field, fmt); Add(i); return i; }
    }

    /// <summary>A column of a view: field, caption, visibility/order and its editor.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class GridColumn : Component
    {
        string caption = "", fieldName = "";
        bool visible;
        int visibleIndex = -1, width = 75;
        public GridColumn() { }
        public ColumnView View { get; internal set; }
        void Changed() => View?.OnColumnChanged(this);
        public string Name { get; set; } = "";
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; Changed(); } }
        public string Caption { get => caption; set { caption = value ?? ""; Changed(); } }
        public string CustomizationCaption { get; set; } = "";
        public virtual bool Visible { get => visible; set { if (visible == value) return; visible = value; if (value && visibleIndex < 0 && View != null) visibleIndex = View.Columns.Cast<GridColumn>().Where(c => c.visible && c != this).Select(c => c.visibleIndex).DefaultIfEmpty(-1).Max() + 1; if (!value) visibleIndex = -1; Changed(); } }
        public virtual int VisibleIndex { get => visible ? visibleIndex : -1; set { visibleIndex = value; visible = value >= 0; Changed(); } }
        public int Width { get => width; set { width = value; Changed(); } }
        public int MinWidth { get; set; } = 20;
        public int MaxWidth { get; set; }
        public RepositoryItem ColumnEdit { get => columnEdit; set { columnEdit = value; Changed(); } }
        RepositoryItem columnEdit;
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public Data.ColumnSortOrder SortOrder { get => sortOrder; set { sortOrder = value; Changed(); } }
        Data.ColumnSortOrder sortOrder;
        public virtual int SortIndex { get; set; } = -1;
        public ColumnSortMode SortMode { get; set; }
        public int GroupIndex { get; set; } = -1;
        public Data.UnboundColumnType UnboundType { get; set; }
        /// <summary>The type of an unbound column's values (sets UnboundType).</summary>
        public Type UnboundDataType { get => unboundDataType; set { unboundDataType = value; UnboundType = value == null ? Data.UnboundColumnType.Bound : value == typeof(int) || value == typeof(long) || value == typeof(short) ? Data.UnboundColumnType.Integer : value == typeof(decimal) || value == typeof(double) || value == typeof(float) ? Data.UnboundColumnType.Decimal : value == typeof(DateTime) ? Data.UnboundColumnType.DateTime : value == typeof(string) ? Data.UnboundColumnType.String : value == typeof(bool) ? Data.UnboundColumnType.Boolean : Data.UnboundColumnType.Object; } }
        Type unboundDataType;
        public bool ReadOnly { get => OptionsColumn.ReadOnly; set => OptionsColumn.ReadOnly = value; }
        public ColumnFilterInfo FilterInfo { get; set; } = new ColumnFilterInfo();
        public ColumnFilterMode FilterMode { get; set; }
        public int GetBestWidth() { var dc = View?.Grid?.Columns.Cast<DataGridViewColumn>().FirstOrDefault(x => x.Tag == this); return dc == null ? Width : dc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, true); }
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public GridColumnSummaryItemCollection Summary { get; } = new GridColumnSummaryItemCollection();
        public GridColumnSummaryItem SummaryItem { get; } = new GridColumnSummaryItem();
        public object Tag { get; set; }
        public string ToolTip { get; set; } = "";
        public FixedStyle Fixed { get; set; }
        public ImageOptionsBase ImageOptions { get; } = new ImageOptionsBase();
        public int AbsoluteIndex => View?.Columns.IndexOf(this) ?? -1;
        public Type ColumnType => View?.GetColumnType(this) ?? typeof(object);
        public virtual string GetCaption() => caption != "" ? caption : SplitName(fieldName);
        public string GetTextCaption() => GetCaption();
        public virtual void BestFit() => View?.BestFitColumn(this);
        internal static string SplitName(string n) => string.IsNullOrEmpty(n) ? "" : System.Text.RegularExpressions.Regex.Replace(n, "(?<=[a-z])(?=[A-Z])", " ");
        public override string ToString() => GetCaption();
        internal void SetVisibleIndexQuiet(int i) { visibleIndex = i; visible = i >= 0; }
        internal void SetWidthQuiet(int w) => width = w;
    }

    public partial class GridColumnCollection : CollectionBase, IEnumerable<GridColumn>
    {
        public GridColumnCollection(ColumnView view) { View = view; }
        public ColumnView View { get; }
        public GridColumn this[int index] => (GridColumn)List[index];
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName);
        public GridColumn ColumnByFieldName(string fieldName) => InnerList.Cast<GridColumn>().FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        public GridColumn ColumnByName(string name) => InnerList.Cast<GridColumn>().FirstOrDefault(c => c.Name == name);
        protected virtual GridColumn CreateColumn() => View?.CreateColumnInstance() ?? new GridColumn();
        public GridColumn Add() { var c = CreateColumn(); Add(c); return c; }
        public void Add(GridColumn column) { column.View = View; List.Add(column); View?.OnColumnChanged(column); }
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) { c.View = View; List.Add(c); } View?.OnColumnChanged(null); }
        public void Insert(int index, GridColumn column) { column.View = View; List.Insert(index, column); View?.OnColumnChanged(column); }
        public void Remove(GridColumn column) { List.Remove(column); View?.OnColumnChanged(null); }
        public bool Contains(GridColumn column) => List.Contains(column);
        public int IndexOf(GridColumn column) => List.IndexOf(column);
        protected override void OnClearComplete() => View?.OnColumnChanged(null);
        IEnumerator<GridColumn> IEnumerable<GridColumn>.GetEnumerator() => InnerList.Cast<GridColumn>().GetEnumerator();
    }
    public partial class GridColumnReadOnlyCollection : List<GridColumn>
    {
        public GridColumnReadOnlyCollection(IEnumerable<GridColumn> c) : base(c) { }
        public GridColumn ColumnByFieldName(string fieldName) => this.FirstOrDefault(c => c.FieldName == fieldName);
    }
    public partial class ColumnFilterInfo
    {
        public ColumnFilterInfo() { }
        public ColumnFilterInfo(string filterString) { FilterString = filterString ?? ""; }
        public string FilterString { get; } = "";
        public static readonly ColumnFilterInfo Empty = new ColumnFilterInfo();
    }
    public partial class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, Data.ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; }
        public Data.ColumnSortOrder SortOrder { get; }
    }
    public partial class GridColumnSortInfoCollection : List<GridColumnSortInfo>
    {
        readonly ColumnView view;
        public GridColumnSortInfoCollection(ColumnView view) { this.view = view; }
        public new void Add(GridColumnSortInfo info) { base.Add(info); info.Column.SortOrder = info.SortOrder; }
        public void Add(GridColumn column, Data.ColumnSortOrder order) => Add(new GridColumnSortInfo(column, order));
        public new void Clear() { foreach (var i in this) i.Column.SortOrder = Data.ColumnSortOrder.None; base.Clear(); }
        public void ClearAndAddRange(GridColumnSortInfo[] infos) { Clear(); foreach (var i in infos) if (i != null) Add(i); view.LayoutChanged(); }
        public void ClearAndAddRange(GridColumnSortInfo[] infos, int groupCount) { GroupCount = groupCount; ClearAndAddRange(infos); }
        public int GroupCount { get; set; }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class ColumnEventArgs : EventArgs { public ColumnEventArgs(GridColumn column) { Column = column; } public GridColumn Column { get; } }
    public delegate void ColumnEventHandler(object sender, ColumnEventArgs e);
    public partial class RowEventArgs : EventArgs { public RowEventArgs(int rowHandle) { RowHandle = rowHandle; } public int RowHandle { get; } }
    public partial class RowObjectEventArgs : RowEventArgs { public RowObjectEventArgs(int rowHandle, object row) : base(rowHandle) { Row = row; } public object Row { get; } }
    public delegate void RowObjectEventHandler(object sender, RowObjectEventArgs e);
    public partial class FocusedRowObjectChangedEventArgs : EventArgs { public FocusedRowObjectChangedEventArgs(int focusedRowHandle, object row) { FocusedRowHandle = focusedRowHandle; Row = row; } public int FocusedRowHandle { get; } public object Row { get; } }
    public delegate void FocusedRowObjectChangedEventHandler(object sender, FocusedRowObjectChangedEventArgs e);
    public partial class CellValueChangedEventArgs : EventArgs { public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; } public int RowHandle { get; } public GridColumn Column { get; } public object Value { get; } }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);
    public partial class ValidateRowEventArgs : RowObjectEventArgs { public ValidateRowEventArgs(int rowHandle, object row) : base(rowHandle, row) { } public bool Valid { get; set; } = true; public string ErrorText { get; set; } = ""; }
    public delegate void ValidateRowEventHandler(object sender, ValidateRowEventArgs e);
    public partial class CustomColumnDataEventArgs : EventArgs
    {
        public CustomColumnDataEventArgs(GridColumn column, object value, bool isGetAction, object row) { Column = column; Value = value; IsGetData = isGetAction; Row = row; }
        public GridColumn Column { get; }
        public object Value { get; set; }
        public bool IsGetData { get; }
        public object Row { get; }
    }
    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);
    public partial class CustomRowCellEventArgs : EventArgs { public CustomRowCellEventArgs(int rowHandle, GridColumn column) { RowHandle = rowHandle; Column = column; } public int RowHandle { get; } public GridColumn Column { get; } }
    public partial class RowCellCustomDrawEventArgs : CustomRowCellEventArgs
    {
        public RowCellCustomDrawEventArgs(Utils.Drawing.GraphicsCache cache, Rectangle bounds, AppearanceObject appearance, int rowHandle, GridColumn column, object cellValue, string displayText) : base(rowHandle, column)
        { Cache = cache; Bounds = bounds; Appearance = appearance; CellValue = cellValue; DisplayText = displayText; }
        public Utils.Drawing.GraphicsCache Cache { get; }
        public Graphics Graphics => Cache?.Graphics;
        public Rectangle Bounds { get; }
        public AppearanceObject Appearance { get; }
        public object CellValue { get; }
        public string DisplayText { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);


    public partial class ViewBaseOptions { }
    public partial class ColumnViewOptionsBehavior : ViewBaseOptions
    {
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
        public bool ImmediateUpdateRowPosition { get; set; } = true;
        public EditorShowMode EditorShowMode { get; set; }
        public bool AllowMultipleRowsWithValue { get; set; }
    }
    public partial class ColumnViewOptionsSelection : ViewBaseOptions
    {
        public bool MultiSelect { get; set; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public GridMultiSelectMode MultiSelectMode { get; set; }
    }
    public partial class ColumnViewOptionsView : ViewBaseOptions
    {
        public bool ShowViewCaption { get; set; }
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
    }
    public partial class ColumnViewOptionsFilter : ViewBaseOptions
    {
        public XtraEditors.FilterEditorViewMode DefaultFilterEditorView { get; set; }
    }
    public partial class ColumnViewOptionsFind : ViewBaseOptions
    {
        public bool AlwaysVisible { get; set; }
        public bool AllowFindPanel { get; set; } = true;
        public bool ShowCloseButton { get; set; } = true;
    }
    public partial class OptionsColumnLayout { public bool StoreAllOptions { get; set; } public bool StoreLayout { get; set; } = true; public bool StoreAppearance { get; set; } }
    public partial class OptionsLayoutBase { public bool StoreAllOptions { get; set; } public bool StoreAppearance { get; set; } public bool StoreLayout { get; set; } = true; }
    public partial class OptionsLayoutGrid : OptionsLayoutBase
    {
        public OptionsColumnLayout Columns { get; } = new OptionsColumnLayout();
        public bool StoreDataSettings { get; set; } = true;
        public bool StoreVisualOptions { get; set; } = true;
        public bool StoreFormatRules { get; set; }
    }
    public partial class ViewPrintOptionsBase : ViewBaseOptions { public bool AutoWidth { get; set; } = true; public bool EnableAppearanceEvenRow { get; set; } public bool PrintSelectedRowsOnly { get; set; } }
    public partial class ViewMenuOptions : ViewBaseOptions
    {
        public bool ShowConditionalFormattingItem { get; set; }
        public bool ShowGroupSummaryEditorItem { get; set; }
    }
    public partial class ColumnViewOptionsLayout : OptionsLayoutGrid { }

    /// <summary>The base of views: a component shown by its GridControl.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public partial class BaseView : Component, ISupportInitialize
    {
        GridControl gridControl;
        protected int updateCount;
        int initCount;
        public BaseView() { }
        public GridControl GridControl { get => gridControl; set { if (ReferenceEquals(gridControl, value)) return; gridControl = value; if (value != null && value.MainView == null) value.MainView = this; } }
        internal void SetGridControl(GridControl grid) => gridControl = grid;
        internal virtual void Detach() { }
        public string Name { get; set; } = "";
        public string ViewCaption { get; set; } = "";
        public object Tag { get; set; }
        protected virtual string ViewName => "BaseView";
        public virtual object DataSource => gridControl?.DataSource;
        public string DataMember => gridControl?.DataMember ?? "";
        public Data.BaseListSourceDataController DataController => dataController ?? (dataController = new Data.CurrencyDataController { View = this });
        Data.BaseListSourceDataController dataController;
        public XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public bool IsLoading => initCount > 0 || (gridControl?.IsLoading ?? false);
        public bool IsInitialized => initCount == 0;
        public BaseView SourceView => null;
        internal void InitializeNewCore() => InitializeNew();
        /// <summary>Called once when the grid creates this view (designer defaults).</summary>
        protected virtual void InitializeNew() { }
        public virtual void BeginInit() => initCount++;
        public virtual void EndInit() { if (--initCount <= 0) { initCount = 0; OnEndInit(); } }
        protected virtual void OnEndInit() { }
        public virtual void BeginUpdate() => updateCount++;
        public virtual void EndUpdate() { if (--updateCount <= 0) { updateCount = 0; LayoutChanged(); } }
        public virtual void BeginDataUpdate() => BeginUpdate();
        public virtual void EndDataUpdate() { EndUpdate(); RefreshData(); }
        public virtual void LayoutChanged() { }
        public virtual void RefreshData() { }
        public void Focus() => gridControl?.Focus();
        public virtual bool PostEditor() => true;
        public virtual bool UpdateCurrentRow() => true;
        /// <summary>Copies the settings of v (layout as XML; events when copyEvents).</summary>
        public virtual void Assign(BaseView v, bool copyEvents) { if (v == null || v == this) return; Name = v.Name; ViewCaption = v.ViewCaption; RestoreLayoutFromXElement(v.SaveLayoutToXElement()); }
        public Views.Base.ViewInfo.BaseViewInfo GetViewInfo() => viewInfo ?? (viewInfo = (gridControl?.AvailableViews[ViewName] ?? new GridInfoRegistrator()).CreateViewInfo(this));
        Views.Base.ViewInfo.BaseViewInfo viewInfo;

        public event EventHandler DataSourceChanged;
        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event MouseEventHandler MouseDown, MouseUp, MouseMove;
        public event KeyEventHandler KeyDown;
        public event KeyPressEventHandler KeyPress;
        public event EventHandler LostFocus, Layout;
        internal void RaiseDataSourceChanged() => DataSourceChanged?.Invoke(this, EventArgs.Empty);
        internal void RaiseClick(EventArgs e) => Click?.Invoke(this, e);
        internal void RaiseDoubleClick(EventArgs e) => DoubleClick?.Invoke(this, e);
        internal void RaiseMouseDown(MouseEventArgs e) => MouseDown?.Invoke(this, e);
        internal void RaiseMouseUp(MouseEventArgs e) => MouseUp?.Invoke(this, e);
        internal void RaiseMouseMove(MouseEventArgs e) => MouseMove?.Invoke(this, e);
        internal void RaiseKeyDown(KeyEventArgs e) => KeyDown?.Invoke(this, e);
        internal void RaiseKeyPress(KeyPressEventArgs e) => KeyPress?.Invoke(this, e);
        internal void RaiseLostFocus() => LostFocus?.Invoke(this, EventArgs.Empty);

        // layout persistence: the columns' visibility, order, width and sort as XML
        public virtual void SaveLayoutToXml(string xmlFile) => File.WriteAllText(xmlFile, SaveLayoutToXElement().ToString());
        /// <summary>
        /// The options argument is ignored here, and the same column settings are always written;
        /// in DevExpress the options pick which settings are stored.
        /// </summary>
        public virtual void SaveLayoutToXml(string xmlFile, OptionsLayoutBase options) => SaveLayoutToXml(xmlFile);
        public virtual void SaveLayoutToStream(Stream stream) { var b = System.Text.Encoding.UTF8.GetBytes(SaveLayoutToXElement().ToString()); stream.Write(b, 0, b.Length); }
        public virtual void SaveLayoutToStream(Stream stream, OptionsLayoutBase options) => SaveLayoutToStream(stream);
        public virtual void RestoreLayoutFromXml(string xmlFile) { if (File.Exists(xmlFile)) RestoreLayoutFromXElement(XElement.Load(xmlFile)); }
        public virtual void RestoreLayoutFromXml(string xmlFile, OptionsLayoutBase options) => RestoreLayoutFromXml(xmlFile);
        public virtual void RestoreLayoutFromStream(Stream stream) { try { RestoreLayoutFromXElement(XElement.Load(stream)); } catch (System.Xml.XmlException) { } }
        public virtual void RestoreLayoutFromStream(Stream stream, OptionsLayoutBase options) => RestoreLayoutFromStream(stream);
        /// <summary>
        /// The registry is never read in this stub, so the layout stays as it is; DevExpress
        /// restores a layout saved under that path.
        /// </summary>
        public virtual void RestoreLayoutFromRegistry(string path) { }
        public virtual void RestoreLayoutFromRegistry(string path, OptionsLayoutBase options) { }
        internal virtual XElement SaveLayoutToXElement() => new XElement("View", new XAttribute("Name", Name ?? ""));
        internal virtual void RestoreLayoutFromXElement(XElement x) { }
    }

    /// <summary>Views with columns: the row API over the grid's DataGridView.</summary>
    public partial class ColumnView : BaseView
    {
        protected GridColumnCollection columns;
        internal BindingSource source;
        int lastFocused = GridControl.InvalidRowHandle;
        GridColumn lastFocusedColumn;
        bool binding;
        internal bool IsBinding => binding;
        public ColumnView() { columns = CreateColumnCollection(); SortInfo = new GridColumnSortInfoCollection(this); }
        public ColumnView(GridControl ownerGrid) : this() { if (ownerGrid != null) SetGridControl(ownerGrid); }
        protected virtual GridColumnCollection CreateColumnCollection() => new GridColumnCollection(this);
        protected internal virtual GridColumn CreateColumnInstance() => new GridColumn();
        public GridColumn CreateColumn() => CreateColumnInstance();
        public virtual GridColumnCollection Columns => columns;
        public GridColumnReadOnlyCollection VisibleColumns => new GridColumnReadOnlyCollection(columns.Cast<GridColumn>().Where(c => c.Visible).OrderBy(c => c.VisibleIndex));
        public GridColumnReadOnlyCollection SortedColumns => new GridColumnReadOnlyCollection(columns.Cast<GridColumn>().Where(c => c.SortOrder != Data.ColumnSortOrder.None));
        public GridColumnSortInfoCollection SortInfo { get; }
        /// <summary>
        /// There is no grouping here: GroupCount is always 0, IsGroupRow is always false, and
        /// GroupIndex and GroupSummary change nothing. DevExpress groups rows and gives group rows
        /// negative handles.
        /// </summary>
        public int GroupCount => 0;
        ColumnViewOptionsBehavior behavior; ColumnViewOptionsSelection selection; ColumnViewOptionsView optionsView; ViewPrintOptionsBase optionsPrint;
        public ColumnViewOptionsBehavior OptionsBehavior => behavior ?? (behavior = CreateOptionsBehavior());
        public ColumnViewOptionsSelection OptionsSelection => selection ?? (selection = CreateOptionsSelection());
        public ColumnViewOptionsView OptionsView => optionsView ?? (optionsView = CreateOptionsView());
        public ViewPrintOptionsBase OptionsPrint => optionsPrint ?? (optionsPrint = CreateOptionsPrint());
        protected virtual ColumnViewOptionsBehavior CreateOptionsBehavior() => new ColumnViewOptionsBehavior();
        protected virtual ColumnViewOptionsSelection CreateOptionsSelection() => new ColumnViewOptionsSelection();
        protected virtual ColumnViewOptionsView CreateOptionsView() => new ColumnViewOptionsView();
        protected virtual ViewPrintOptionsBase CreateOptionsPrint() => new ViewPrintOptionsBase();
        public ColumnViewOptionsFilter OptionsFilter { get; } = new ColumnViewOptionsFilter();
        public ColumnViewOptionsFind OptionsFind { get; } = new ColumnViewOptionsFind();
        public ColumnViewOptionsLayout OptionsLayout { get; } = new ColumnViewOptionsLayout();
        /// <summary>
        /// Nothing reads FormatConditions while cells are formatted, so their appearances are never
        /// applied; DevExpress colours the matching cells or rows.
        /// </summary>
        public StyleFormatConditionCollection FormatConditions { get; } = new StyleFormatConditionCollection();
        /// <summary>
        /// The string goes to BindingSource.Filter, so rows are filtered only when the list
        /// supports filtering (a DataTable's view does, a plain List&lt;T&gt; doesn't). An
        /// expression the list rejects is dropped silently. DevExpress filters any list in memory
        /// with its own criteria language.
        /// </summary>
        public string ActiveFilterString { get => activeFilter; set { activeFilter = value ?? ""; ApplyFilter(); } }
        string activeFilter = "";
        /// <summary>
        /// Changing this doesn't reapply the filter here. It takes effect at the next ApplyFilter,
        /// which runs on a new ActiveFilterString or a rebind. In DevExpress it applies at once.
        /// </summary>
        public bool ActiveFilterEnabled { get; set; } = true;
        public Data.Filtering.CriteriaOperator ActiveFilterCriteria { get => string.IsNullOrEmpty(activeFilter) ? null : Data.Filtering.CriteriaOperator.Parse(activeFilter); set => ActiveFilterString = ReferenceEquals(value, null) ? "" : value.ToString(); }
        /// <summary>
        /// Kept but never used to filter in this stub, unlike DevExpress, where it filters rows as
        /// the find panel does.
        /// </summary>
        public string FindFilterText { get; set; } = "";
        public GridColumn FocusedColumn
        {
            get { var g = Grid; var c = g?.CurrentCell; return c == null ? lastFocusedColumn : g.Columns[c.ColumnIndex].Tag as GridColumn; }
            set { var g = Grid; if (g == null || value == null) return; var dc = g.Columns.Cast<DataGridViewColumn>().FirstOrDefault(x => x.Tag == value); if (dc != null && g.CurrentCell != null) g.CurrentCell = g.Rows[g.CurrentCell.RowIndex].Cells[dc.Index]; lastFocusedColumn = value; }
        }
        internal DataGridView Grid => GridControl?.MainView == this ? GridControl.grid : null;

        // ---- binding ----
        internal void Bind()
        {
            var g = Grid;
            if (g == null || binding) return;
            binding = true;
            try
            {
                var ds = DataSource;
                if (source == null || !ReferenceEquals(source.DataSource, ds) || source.DataMember != DataMember)
                {
                    g.DataSource = null;
                    source = ds == null ? null : new BindingSource(ds, DataMember);
                    if (source != null) source.ListChanged += (s, e) => { if (e.ListChangedType == ListChangedType.PropertyDescriptorChanged && ds is BindingSource && columns.Count == 0 && OptionsBehavior.AutoPopulateColumns) LayoutChanged(); if (e.ListChangedType == ListChangedType.Reset || e.ListChangedType == ListChangedType.ItemAdded || e.ListChangedType == ListChangedType.ItemDeleted) RaiseRowCountChanged(); };
                }
                if (columns.Count == 0 && source != null && OptionsBehavior.AutoPopulateColumns && !IsLoading) PopulateColumnsQuiet();
                var keep = g.CurrentCell?.RowIndex ?? -1;
                BuildGridColumns(g);
                g.DataSource = source;
                if (keep >= 0 && keep < g.Rows.Count && g.ColumnCount > 0) { var ci = g.Columns.Cast<DataGridViewColumn>().FirstOrDefault(x => x.Visible); if (ci != null) try { g.CurrentCell = g.Rows[keep].Cells[ci.Index]; } catch (InvalidOperationException) { } }
                ApplySettings(g);
                ApplyFilter();
            }
            finally { binding = false; }
            RaiseRowCountChanged();
            CheckFocusedRowChanged();
        }
        internal override void Detach() { var g = GridControl?.grid; if (g != null) { g.DataSource = null; g.Columns.Clear(); } }
        PropertyDescriptorCollection ItemProperties => source == null ? null : ((ITypedList)source).GetItemProperties(null);
        internal Type GetColumnType(GridColumn c) { var p = ItemProperties?.Find(c.FieldName, true); return p?.PropertyType ?? typeof(object); }
        protected internal virtual void ApplySettings(DataGridView g)
        {
            bool editable = OptionsBehavior.Editable && !OptionsBehavior.ReadOnly;
            g.ReadOnly = !editable;
            g.MultiSelect = OptionsSelection.MultiSelect;
        }
        void BuildGridColumns(DataGridView g)
        {
            var props = ItemProperties;
            g.Columns.Clear();
            foreach (GridColumn c in VisibleColumns)
            {
                var p = props?.Find(c.FieldName, true);
                DataGridViewColumn dc;
                var type = p?.PropertyType ?? typeof(object);
                var ce = c.ColumnEdit;
                // Two states, as the check editor has: an empty value looks unticked (Mono draws the undecided state of three ticked and grey).
                if (ce is RepositoryItemCheckEdit ck) dc = new DataGridViewCheckBoxColumn { TrueValue = ck.ValueChecked, FalseValue = ck.ValueUnchecked };
                else if (ce == null && (type == typeof(bool) || type == typeof(bool?))) dc = new DataGridViewCheckBoxColumn();
                else if (ce is RepositoryItemLookUpEditBase lu && !(ce is RepositoryItemGridLookUpEditBase) && lu.ValueMember != "")
                    dc = new DataGridViewComboBoxColumn { DataSource = lu.GetRows().ToList(), ValueMember = lu.ValueMember, DisplayMember = lu.DisplayMember != "" ? lu.DisplayMember : lu.ValueMember, DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing };
                else if (ce is RepositoryItemComboBox cb) dc = new DataGridViewComboBoxColumn { DataSource = cb.Items, DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing }; // its editor shows the items of now
                else dc = new DataGridViewTextBoxColumn();
                dc.Name = c.Name != "" ? c.Name : c.FieldName;
                dc.DataPropertyName = p != null ? p.Name : "";
                dc.HeaderText = c.OptionsColumn.ShowCaption ? c.GetCaption() : "";
                dc.Width = Math.Max(c.MinWidth > 0 ? c.MinWidth : 5, c.Width > 0 ? c.Width : 75);
                dc.ReadOnly = !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly || (p != null && p.IsReadOnly) || (p == null && c.UnboundType == Data.UnboundColumnType.Bound && c.FieldName != "" && !c.FieldName.Contains("."));
                dc.SortMode = source != null && source.SupportsSorting && c.OptionsColumn.AllowSort != DefaultBoolean.False ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
                dc.Tag = c;
                dc.ToolTipText = c.ToolTip;
                // Frozen is always cleared, so columns with Fixed set scroll like the others;
                // DevExpress keeps them anchored at their side.
                dc.Frozen = false;
                g.Columns.Add(dc);
            }
            ApplyAutoWidth(g);
            ApplySort();
        }
        protected internal virtual void ApplyAutoWidth(DataGridView g) { }
        /// <summary>
        /// Sorting is left to the BindingSource, so a list that doesn't support sorting stays
        /// unsorted and a sort string it rejects is dropped. DevExpress sorts any list itself.
        /// </summary>
        void ApplySort()
        {
            if (source == null || !source.SupportsSorting) return;
            var s = string.Join(", ", SortedColumns.Where(c => ItemProperties?.Find(c.FieldName, true) != null).OrderBy(c => c.SortIndex).Select(c => "[" + c.FieldName + "]" + (c.SortOrder == Data.ColumnSortOrder.Descending ? " DESC" : " ASC")));
            try { source.Sort = s; } catch (ArgumentException) { }
        }
        void ApplyFilter()
        {
            if (source == null || !source.SupportsFiltering) return;
            try { source.Filter = ActiveFilterEnabled ? activeFilter : ""; } catch (Exception) { }
        }
        void PopulateColumnsQuiet()
        {
            var props = ItemProperties;
            if (props == null) return;
            int i = 0;
            foreach (PropertyDescriptor p in props)
            {
                if (!p.IsBrowsable || typeof(IList).IsAssignableFrom(p.PropertyType) && p.PropertyType != typeof(byte[])) continue;
                var c = CreateColumnInstance(); c.FieldName = p.Name; c.Caption = p.DisplayName != p.Name ? p.DisplayName : ""; c.Name = "col" + p.Name; c.SetVisibleIndexQuiet(i++);
                c.View = this; columns.InnerAdd(c);
            }
        }
        internal void OnColumnChanged(GridColumn c) { if (!binding && updateCount == 0 && !IsLoading) LayoutChanged(); }
        public override void LayoutChanged() { if (updateCount == 0) Bind(); }
        protected override void OnEndInit() => Bind();
        public override void RefreshData()
        {
            if (updateCount > 0) return;
            if (source == null || !ReferenceEquals(source.DataSource, DataSource)) { Bind(); return; }
            source.ResetBindings(false);
            RaiseRowCountChanged();
            CheckFocusedRowChanged();
        }
        public void RefreshRow(int rowHandle) { if (IsDataRow(rowHandle)) Grid?.InvalidateRow(rowHandle); }
        public void RefreshRowCell(int rowHandle, GridColumn column) => RefreshRow(rowHandle);
        public void RefreshEditor(bool updateEditorValue) => Grid?.RefreshEdit();
        public void ExportToCsv(string path)
        {
            var cols = VisibleColumns;
            using (var w = new StreamWriter(path, false, System.Text.Encoding.UTF8))
            {
                w.WriteLine(string.Join(";", cols.Select(c => Csv(c.GetCaption()))));
                for (int r = 0; r < DataRowCount; r++) w.WriteLine(string.Join(";", cols.Select(c => Csv(GetRowCellDisplayText(r, c)))));
            }
        }
        static string Csv(string s) => s != null && (s.Contains(";") || s.Contains("\"") || s.Contains("\n")) ? "\"" + s.Replace("\"", "\"\"") + "\"" : s;

        // ---- rows ----
        int NewRowIndex { get { var g = Grid; return g != null && g.AllowUserToAddRows ? g.NewRowIndex : -1; } }
        public int DataRowCount { get { var g = Grid; if (g == null) return source?.Count ?? 0; return g.Rows.Count - (NewRowIndex >= 0 ? 1 : 0); } }
        public int RowCount => DataRowCount;
        public bool IsDataRow(int rowHandle) => rowHandle >= 0 && rowHandle < DataRowCount;
        public bool IsNewItemRow(int rowHandle) => rowHandle == GridControl.NewItemRowHandle;
        public bool IsValidRowHandle(int rowHandle) => IsDataRow(rowHandle) || IsNewItemRow(rowHandle);
        public bool IsGroupRow(int rowHandle) => false;
        int ToHandle(int rowIndex) => rowIndex < 0 ? GridControl.InvalidRowHandle : rowIndex == NewRowIndex ? GridControl.NewItemRowHandle : rowIndex;
        int ToIndex(int rowHandle) => rowHandle == GridControl.NewItemRowHandle ? NewRowIndex : rowHandle;
        public virtual object GetRow(int rowHandle)
        {
            var g = Grid;
            if (g == null) return IsDataRow(rowHandle) && source != null ? source[rowHandle] : null;
            if (!IsDataRow(rowHandle)) return null;
            return g.Rows[rowHandle].DataBoundItem;
        }
        public object GetFocusedRow() => GetRow(FocusedRowHandle);
        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row;
        public int FindRow(object row) { for (int h = 0; h < DataRowCount; h++) if (Equals(GetRow(h), row)) return h; return GridControl.InvalidRowHandle; }
        internal static object GetMemberValue(object row, string path)
        {
            if (row == null || string.IsNullOrEmpty(path)) return null;
            object cur = row;
            foreach (var part in path.Split('.'))
            {
                if (cur == null) return null;
                var p = TypeDescriptor.GetProperties(cur).Find(part, true);
                if (p == null) return null;
                cur = p.GetValue(cur);
            }
            return cur;
        }
        public object GetRowCellValue(int rowHandle, GridColumn column)
        {
            if (column == null) return null;
            var row = GetRow(rowHandle);
            if (row == null) return null;
            object v = column.UnboundType == Data.UnboundColumnType.Bound ? GetMemberValue(row, column.FieldName) : null;
            if (column.UnboundType != Data.UnboundColumnType.Bound || (v == null && TypeDescriptor.GetProperties(row).Find(column.FieldName, true) == null))
            {
                var e = new CustomColumnDataEventArgs(column, v, true, row);
                RaiseCustomUnboundColumnData(e);
                v = e.Value;
            }
            return v;
        }
        public object GetRowCellValue(int rowHandle, string fieldName) { var c = columns.ColumnByFieldName(fieldName); return c != null ? GetRowCellValue(rowHandle, c) : GetMemberValue(GetRow(rowHandle), fieldName); }
        public string GetRowCellDisplayText(int rowHandle, GridColumn column) => column == null ? "" : CellDisplayText(rowHandle, column, GetRowCellValue(rowHandle, column));
        public string GetRowCellDisplayText(int rowHandle, string fieldName) { var c = columns.ColumnByFieldName(fieldName); return c != null ? GetRowCellDisplayText(rowHandle, c) : Convert.ToString(GetMemberValue(GetRow(rowHandle), fieldName)); }
        internal string CellDisplayText(int rowHandle, GridColumn column, object value, RepositoryItem edit = null)
        {
            string text;
            edit = edit ?? column.ColumnEdit;
            if (edit != null) text = edit.GetDisplayText(column.DisplayFormat.FormatType != FormatType.None ? column.DisplayFormat : edit.DisplayFormat, value);
            else text = column.DisplayFormat.GetDisplayText(value);
            return text;
        }
        public void SetRowCellValue(int rowHandle, GridColumn column, object value)
        {
            var row = GetRow(rowHandle);
            if (row == null || column == null) return;
            var p = TypeDescriptor.GetProperties(row).Find(column.FieldName, true);
            if (p != null && column.UnboundType == Data.UnboundColumnType.Bound)
            {
                object v = value;
                try { if (v != null && !(v is DBNull) && !p.PropertyType.IsInstanceOfType(v)) v = Convert.ChangeType(v, Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType, CultureInfo.CurrentCulture); } catch (Exception) { }
                p.SetValue(row, v);
            }
            else RaiseCustomUnboundColumnData(new CustomColumnDataEventArgs(column, value, false, row));
            RefreshRow(rowHandle);
            RaiseCellValueChanged(new CellValueChangedEventArgs(rowHandle, column, value));
        }
        public void SetRowCellValue(int rowHandle, string fieldName, object value) { var c = columns.ColumnByFieldName(fieldName); if (c != null) SetRowCellValue(rowHandle, c, value); else { var row = GetRow(rowHandle); var p = row == null ? null : TypeDescriptor.GetProperties(row).Find(fieldName, true); p?.SetValue(row, value); RefreshRow(rowHandle); } }
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public string GetFocusedRowCellDisplayText(GridColumn column) => GetRowCellDisplayText(FocusedRowHandle, column);
        public void SetFocusedRowCellValue(GridColumn column, object value) => SetRowCellValue(FocusedRowHandle, column, value);
        public object FocusedValue => FocusedColumn == null ? null : GetFocusedRowCellValue(FocusedColumn);
        public object GetFocusedValue() => FocusedValue;
        public void SetFocusedValue(object value) { if (FocusedColumn != null) SetFocusedRowCellValue(FocusedColumn, value); }
        public string GetFocusedDisplayText() => FocusedColumn == null ? "" : GetFocusedRowCellDisplayText(FocusedColumn);
        /// <summary>
        /// Always null here, even while a cell is being edited (see IsEditing); DevExpress returns
        /// the editor that is open.
        /// </summary>
        public XtraEditors.BaseEdit ActiveEditor => null;
        public bool IsEditing => Grid?.IsCurrentCellInEditMode ?? false;
        public bool FocusedRowModified => Grid?.IsCurrentRowDirty ?? false;
        /// <summary>
        /// Does nothing in this stub; DevExpress marks the focused row as modified so that it is
        /// validated and posted when it is left.
        /// </summary>
        public void SetFocusedRowModified() { }
        public void SetColumnError(GridColumn column, string errorText) { var g = Grid; var h = FocusedRowHandle; if (g == null || !IsDataRow(h)) return; if (column == null) g.Rows[h].ErrorText = errorText ?? ""; else { var dc = g.Columns.Cast<DataGridViewColumn>().FirstOrDefault(x => x.Tag == column); if (dc != null) g.Rows[h].Cells[dc.Index].ErrorText = errorText ?? ""; } }

        public int FocusedRowHandle
        {
            get { var g = Grid; if (g == null) return lastFocused; var c = g.CurrentCell; return c == null ? (g.CurrentRow == null ? GridControl.InvalidRowHandle : ToHandle(g.CurrentRow.Index)) : ToHandle(c.RowIndex); }
            set
            {
                var g = Grid;
                if (g == null) { lastFocused = value; return; }
                var idx = ToIndex(value);
                if (idx < 0 || idx >= g.Rows.Count) { if (value == GridControl.InvalidRowHandle) { try { g.CurrentCell = null; } catch (InvalidOperationException) { } } CheckFocusedRowChanged(); return; }
                int col = g.CurrentCell?.ColumnIndex ?? g.Columns.Cast<DataGridViewColumn>().Where(x => x.Visible).Select(x => x.Index).DefaultIfEmpty(-1).First();
                if (col < 0) { CheckFocusedRowChanged(); return; }
                try { g.CurrentCell = g.Rows[idx].Cells[col]; } catch (InvalidOperationException) { }
                CheckFocusedRowChanged();
            }
        }
        internal void CheckFocusedRowChanged()
        {
            var h = FocusedRowHandle;
            var c = FocusedColumn;
            lastFocusedColumn = c;
            if (h == lastFocused) return;
            lastFocused = h;
            RaiseFocusedRowObjectChanged(new FocusedRowObjectChangedEventArgs(h, GetRow(h)));
        }
        public void MoveFirst() => FocusedRowHandle = 0;
        public void MoveLast() => FocusedRowHandle = DataRowCount - 1;
        public void MoveNext() { if (FocusedRowHandle < DataRowCount - 1) FocusedRowHandle++; }
        public void MovePrev() { if (FocusedRowHandle > 0) FocusedRowHandle--; }
        public void MoveTo(int rowHandle) => FocusedRowHandle = rowHandle;

        // ---- selection ----
        public int[] GetSelectedRows()
        {
            var g = Grid;
            if (g == null) return new int[0];
            var rows = g.SelectionMode == DataGridViewSelectionMode.FullRowSelect ? g.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index) : g.SelectedCells.Cast<DataGridViewCell>().Select(c => c.RowIndex);
            var res = rows.Distinct().Where(i => i != NewRowIndex).OrderBy(i => i).ToArray();
            if (res.Length == 0 && !OptionsSelection.MultiSelect && IsDataRow(FocusedRowHandle)) res = new[] { FocusedRowHandle };
            return res;
        }
        public int SelectedRowsCount => GetSelectedRows().Length;
        public void SelectRow(int rowHandle) { var g = Grid; if (g != null && IsDataRow(rowHandle)) g.Rows[rowHandle].Selected = true; RaiseSelectionChanged(new Data.SelectionChangedEventArgs(CollectionChangeAction.Add, rowHandle)); }
        public void ClearSelection() => Grid?.ClearSelection();
        public virtual void SelectAll() => Grid?.SelectAll();
        public bool IsRowSelected(int rowHandle) { var g = Grid; return g != null && IsDataRow(rowHandle) && (g.Rows[rowHandle].Selected || g.Rows[rowHandle].Cells.Cast<DataGridViewCell>().Any(c => c.Selected)); }
        /// <summary>
        /// These do nothing here, so selection changes are never batched; in DevExpress they hold
        /// SelectionChanged until the batch ends.
        /// </summary>
        public void BeginSelection() { }
        public void EndSelection() { }

        // ---- editing ----
        public virtual void AddNewRow()
        {
            if (source == null || !source.AllowNew) return;
            var g = Grid; var allow = g != null && g.AllowUserToAddRows;
            g?.EndEdit();
            // Without the new-item row while adding: the grid would take the new position (first row of an empty list) for the user entering that row and add again.
            if (allow) g.AllowUserToAddRows = false;
            object added;
            try { added = source.AddNew(); } finally { if (allow) g.AllowUserToAddRows = true; }
            var h = source.IndexOf(added);
            if (h >= 0 && source.Position != h) source.Position = h;
            FocusedRowHandle = h;
            RaiseInitNewRow(new Grid.InitNewRowEventArgs(h));
            RaiseRowCountChanged();
        }
        /// <summary>
        /// copyEvents is passed on, but no event handlers are copied at any level here, whereas
        /// DevExpress copies them when it is true. Columns are copied only into an empty
        /// collection, so a view that already has columns keeps its own and takes only the layout
        /// and filter.
        /// </summary>
        public override void Assign(BaseView v, bool copyEvents)
        {
            if (!(v is ColumnView cv) || v == this) { base.Assign(v, copyEvents); return; }
            BeginUpdate();
            try
            {
                if (columns.Count == 0) foreach (GridColumn c in cv.Columns) { var n = CreateColumnInstance(); n.FieldName = c.FieldName; n.Caption = c.Caption; n.Name = c.Name; n.ColumnEdit = c.ColumnEdit; n.DisplayFormat.Assign(c.DisplayFormat); n.Width = c.Width; n.VisibleIndex = c.VisibleIndex; columns.Add(n); }
                base.Assign(v, copyEvents);
                ActiveFilterString = cv.ActiveFilterString;
            }
            finally { EndUpdate(); }
        }
        public virtual void DeleteRow(int rowHandle)
        {
            if (source == null || !IsDataRow(rowHandle)) return;
            var row = GetRow(rowHandle);
            var deleting = new Data.RowDeletingEventArgs(rowHandle, row);
            RowDeleting?.Invoke(this, deleting);
            if (deleting.Cancel) return;
            var i = source.IndexOf(row);
            if (i >= 0) source.RemoveAt(i);
            RaiseRowCountChanged();
            CheckFocusedRowChanged();
        }
        public virtual void DeleteSelectedRows() { foreach (var h in GetSelectedRows().OrderByDescending(x => x)) DeleteRow(h); }
        public override bool UpdateCurrentRow()
        {
            var g = Grid;
            if (g != null && !g.EndEdit()) return false;
            var h = FocusedRowHandle;
            if (IsDataRow(h) && !ValidateRowCore(h)) return false;
            source?.EndEdit();
            if (IsDataRow(h)) RaiseRowUpdated(new RowObjectEventArgs(h, GetRow(h)));
            return true;
        }
        internal bool ValidateRowCore(int h)
        {
            var e = new ValidateRowEventArgs(h, GetRow(h));
            RaiseValidateRow(e);
            var g = Grid;
            if (g != null && IsDataRow(h)) g.Rows[h].ErrorText = e.Valid ? "" : e.ErrorText;
            return e.Valid;
        }
        public virtual void CancelUpdateCurrentRow() { Grid?.CancelEdit(); source?.CancelEdit(); }
        public void CloseEditor() => Grid?.EndEdit();
        public override bool PostEditor() => Grid?.CommitEdit(DataGridViewDataErrorContexts.Commit) ?? true;
        public void ShowEditor() => Grid?.BeginEdit(true);
        public void HideEditor() => Grid?.CancelEdit();

        public void ClearSorting() { foreach (GridColumn c in columns) c.SortOrder = Data.ColumnSortOrder.None; SortInfo.Clear(); LayoutChanged(); }
        public void BeginSort() => BeginUpdate();
        public void EndSort() { EndUpdate(); RaiseEndSorting(); }
        public virtual void BestFitColumns() { var g = Grid; if (g == null) return; foreach (DataGridViewColumn dc in g.Columns) { if (dc.Tag is GridColumn c && c.OptionsColumn.FixedWidth) continue; dc.Width = dc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, true); if (dc.Tag is GridColumn gc) gc.SetWidthQuiet(dc.Width); } }
        public void BestFitColumns(bool applyAutoWidth) => BestFitColumns();
        internal void BestFitColumn(GridColumn c) { var dc = Grid?.Columns.Cast<DataGridViewColumn>().FirstOrDefault(x => x.Tag == c); if (dc != null) { dc.Width = dc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, true); c.SetWidthQuiet(dc.Width); } }

        internal override XElement SaveLayoutToXElement()
        {
            var x = base.SaveLayoutToXElement();
            foreach (GridColumn c in columns)
                x.Add(new XElement("Column", new XAttribute("Name", c.Name ?? ""), new XAttribute("FieldName", c.FieldName), new XAttribute("Visible", c.Visible), new XAttribute("VisibleIndex", c.VisibleIndex), new XAttribute("Width", c.Width), new XAttribute("SortOrder", c.SortOrder), new XAttribute("SortIndex", c.SortIndex)));
            return x;
        }
        internal override void RestoreLayoutFromXElement(XElement x)
        {
            BeginUpdate();
            try
            {
                foreach (var e in x.Elements("Column"))
                {
                    var name = (string)e.Attribute("Name"); var field = (string)e.Attribute("FieldName");
                    var c = columns.Cast<GridColumn>().FirstOrDefault(k => name != "" && k.Name == name) ?? columns.ColumnByFieldName(field);
                    if (c == null) continue;
                    c.SetVisibleIndexQuiet(bool.Parse((string)e.Attribute("Visible")) ? (int)e.Attribute("VisibleIndex") : -1);
                    c.SetWidthQuiet((int)e.Attribute("Width"));
                    c.SortOrder = (Data.ColumnSortOrder)Enum.Parse(typeof(Data.ColumnSortOrder), (string)e.Attribute("SortOrder"));
                    c.SortIndex = (int)e.Attribute("SortIndex");
                }
            }
            finally { EndUpdate(); }
        }

        // ---- events ----
        public event FocusedRowObjectChangedEventHandler FocusedRowObjectChanged;
        public event CellValueChangedEventHandler CellValueChanged;
        public event ValidateRowEventHandler ValidateRow;
        public event RowObjectEventHandler RowUpdated;
        public event Data.RowDeletingEventHandler RowDeleting;
        public event Grid.InitNewRowEventHandler InitNewRow;
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        public event EventHandler ShownEditor, RowCountChanged, EndSorting, ColumnChanged, ColumnPositionChanged;
        public event Data.SelectionChangedEventHandler SelectionChanged;
        public event ColumnEventHandler ColumnWidthChanged;
        internal void RaiseFocusedRowObjectChanged(FocusedRowObjectChangedEventArgs e) => FocusedRowObjectChanged?.Invoke(this, e);
        internal void RaiseCellValueChanged(CellValueChangedEventArgs e) => CellValueChanged?.Invoke(this, e);
        internal void RaiseValidateRow(ValidateRowEventArgs e) => ValidateRow?.Invoke(this, e);
        protected internal virtual void RaiseRowUpdated(RowObjectEventArgs e) => RowUpdated?.Invoke(this, e);
        internal void RaiseInitNewRow(Grid.InitNewRowEventArgs e) => InitNewRow?.Invoke(this, e);
        internal void RaiseCustomUnboundColumnData(CustomColumnDataEventArgs e) => CustomUnboundColumnData?.Invoke(this, e);
        internal void RaiseShownEditor() => ShownEditor?.Invoke(this, EventArgs.Empty);
        internal void RaiseSelectionChanged(Data.SelectionChangedEventArgs e) => SelectionChanged?.Invoke(this, e);
        int lastRowCount = -1;
        internal void RaiseRowCountChanged() { var n = DataRowCount; if (n == lastRowCount) return; lastRowCount = n; RowCountChanged?.Invoke(this, EventArgs.Empty); }
        internal void RaiseColumnWidthChanged(GridColumn c) => ColumnWidthChanged?.Invoke(this, new ColumnEventArgs(c));
        internal void RaiseColumnPositionChanged(GridColumn c) { ColumnPositionChanged?.Invoke(c, EventArgs.Empty); ColumnChanged?.Invoke(c, EventArgs.Empty); }
        internal void RaiseEndSorting() => EndSorting?.Invoke(this, EventArgs.Empty);
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public partial class GridColumnCollection { internal void InnerAdd(GridColumn c) => List.Add(c); }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Grid.ViewInfo;
    public enum NewItemRowPosition { None, Top, Bottom }
    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }
    public enum GridMenuType { User, Column, Row }
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum RowVisibleState { Hidden, Visible }

    public partial class InitNewRowEventArgs : Base.RowEventArgs { public InitNewRowEventArgs(int rowHandle) : base(rowHandle) { } }
    public delegate void InitNewRowEventHandler(object sender, InitNewRowEventArgs e);
    public partial class RowCellStyleEventArgs : Base.CustomRowCellEventArgs
    {
        public RowCellStyleEventArgs(int rowHandle, GridColumn column, GridRowCellState state, AppearanceObject appearance) : base(rowHandle, column) { State = state; Appearance = appearance; }
        public GridRowCellState State { get; }
        public AppearanceObject Appearance { get; }
        public object CellValue { get; internal set; }
    }
    public delegate void RowCellStyleEventHandler(object sender, RowCellStyleEventArgs e);
    public partial class RowStyleEventArgs : Base.RowEventArgs { public RowStyleEventArgs(int rowHandle, AppearanceObject appearance, GridRowCellState state) : base(rowHandle) { Appearance = appearance; State = state; } public AppearanceObject Appearance { get; } public GridRowCellState State { get; } }
    public delegate void RowStyleEventHandler(object sender, RowStyleEventArgs e);
    [Flags] public enum GridRowCellState { Default = 0, Selected = 4 }
    public partial class CustomRowCellEditEventArgs : Base.CustomRowCellEventArgs { public CustomRowCellEditEventArgs(int rowHandle, GridColumn column, RepositoryItem repositoryItem) : base(rowHandle, column) { RepositoryItem = repositoryItem; } public RepositoryItem RepositoryItem { get; set; } }
    public delegate void CustomRowCellEditEventHandler(object sender, CustomRowCellEditEventArgs e);


    public partial class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(GridMenuType menuType, Menu.GridViewMenu menu, GridHitInfo hitInfo, bool allow) { MenuType = menuType; Menu = menu; HitInfo = hitInfo; Allow = allow; Point = hitInfo?.HitPoint ?? Point.Empty; }
        public PopupMenuShowingEventArgs(Menu.GridViewMenu menu, GridHitInfo hitInfo) : this(menu is Menu.GridViewColumnMenu ? GridMenuType.Column : GridMenuType.Row, menu, hitInfo, true) { }
        public GridMenuType MenuType { get; }
        public Menu.GridViewMenu Menu { get; set; }
        public GridHitInfo HitInfo { get; }
        public bool Allow { get; set; }
        public Point Point { get; }
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    public partial class GridOptionsView : Base.ColumnViewOptionsView
    {
        /// <summary>
        /// Only ShowIndicator, ShowColumnHeaders, RowAutoHeight and NewItemRowPosition (in
        /// GridView.ApplySettings) and ColumnAutoWidth (in ApplyAutoWidth) reach the inner grid.
        /// The group panel, footer, auto filter row, preview and detail buttons are never drawn,
        /// unlike in DevExpress.
        /// </summary>
        public bool ShowGroupPanel { get; set; } = true;
        public bool ColumnAutoWidth { get; set; } = true;
        public bool RowAutoHeight { get; set; }
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowFooter { get; set; }
        public bool ShowIndicator { get; set; } = true;
        public bool ShowDetailButtons { get; set; } = true;
        public bool ShowColumnHeaders { get; set; } = true;
        public DefaultBoolean ColumnHeaderAutoHeight { get; set; }
        /// <summary>
        /// Top and Bottom both turn on the DataGridView's new-item row, which is always the last
        /// row; DevExpress shows it above the data rows for Top.
        /// </summary>
        public NewItemRowPosition NewItemRowPosition { get; set; }
        public bool ShowPreview { get; set; }
    }
    public partial class GridOptionsBehavior : Base.ColumnViewOptionsBehavior { }
    public partial class GridViewOptionsSelection : Base.ColumnViewOptionsSelection { }
    public partial class GridOptionsSelection : GridViewOptionsSelection { public int CheckBoxSelectorColumnWidth { get; set; } }
    public partial class GridOptionsCustomization
    {
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowRowSizing { get; set; }
    }
    public enum DetailMode { Default, Embedded }
    public partial class GridOptionsDetail
    {
        public bool EnableMasterViewMode { get; set; } = true;
        public bool AllowExpandEmptyDetails { get; set; }
        public DetailMode DetailMode { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowEmbeddedDetailIndent { get; set; } = DevExpress.Utils.DefaultBoolean.Default;
    }
    public partial class GridOptionsPrint : Base.ViewPrintOptionsBase { }
    public partial class GridOptionsMenu : Base.ViewMenuOptions { }
    public partial class GridViewAppearances
    {
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedCell { get; } = new AppearanceObject();
        public AppearanceObject ViewCaption { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
        public AppearanceObject Preview { get; } = new AppearanceObject();
    }

    /// <summary>The table view over the inner DataGridView.</summary>
    public partial class GridView : Base.ColumnView
    {
        public GridView() { }
        public GridView(GridControl ownerGrid) : base(ownerGrid) { }
        protected override string ViewName => "GridView";
        protected override Base.ColumnViewOptionsBehavior CreateOptionsBehavior() => new GridOptionsBehavior();
        protected override Base.ColumnViewOptionsSelection CreateOptionsSelection() => new GridOptionsSelection();
        protected override Base.ColumnViewOptionsView CreateOptionsView() => new GridOptionsView();
        protected override Base.ViewPrintOptionsBase CreateOptionsPrint() => new GridOptionsPrint();
        public new GridOptionsView OptionsView => (GridOptionsView)base.OptionsView;
        public new GridOptionsBehavior OptionsBehavior => (GridOptionsBehavior)base.OptionsBehavior;
        public new GridOptionsSelection OptionsSelection => (GridOptionsSelection)base.OptionsSelection;
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public int DetailVerticalIndent { get; set; }
        /// <summary>Takes the focus off every row.</summary>
        public void FocusInvalidRow() => FocusedRowHandle = GridControl.InvalidRowHandle;
        public GridOptionsDetail OptionsDetail { get; } = new GridOptionsDetail();
        public GridOptionsMenu OptionsMenu { get; } = new GridOptionsMenu();
        public new GridOptionsPrint OptionsPrint => (GridOptionsPrint)base.OptionsPrint;
        /// <summary>
        /// These view appearances are never applied to cells here. Only a column's AppearanceCell
        /// and the RowStyle and RowCellStyle handlers colour cells, unlike DevExpress, which paints
        /// rows, the focused row and the focused cell with them.
        /// </summary>
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public GridGroupSummaryItemCollection GroupSummary { get; } = new GridGroupSummaryItemCollection();
        public int RowHeight { get => rowHeight; set { rowHeight = value; var g = Grid; if (g != null && value > 0) g.RowTemplate.Height = value; } }
        int rowHeight = -1;
        public int ColumnPanelRowHeight { get; set; } = -1;
        public int TopRowIndex { get { var g = Grid; return g == null ? 0 : Math.Max(0, g.FirstDisplayedScrollingRowIndex); } set { var g = Grid; if (g != null && value >= 0 && value < g.Rows.Count) g.FirstDisplayedScrollingRowIndex = value; } }
        public bool IsFindPanelVisible { get; private set; }
        /// <summary>
        /// Only the flag changes and no find panel appears; DevExpress shows its find panel above
        /// the rows.
        /// </summary>
        public void ShowFindPanel() => IsFindPanelVisible = true;
        public void HideFindPanel() => IsFindPanelVisible = false;
        /// <summary>
        /// No group rows exist here, so expanding does nothing and no child handle is ever found.
        /// DevExpress expands the group and returns the handle of its child row.
        /// </summary>
        public void ExpandGroupRow(int rowHandle) { }
        public int GetChildRowHandle(int rowHandle, int childIndex) => GridControl.InvalidRowHandle;
        public int GetVisibleIndex(int rowHandle) => IsDataRow(rowHandle) ? rowHandle : -1;
        public void MakeRowVisible(int rowHandle) { var g = Grid; if (g != null && IsDataRow(rowHandle) && !g.Rows[rowHandle].Displayed) try { g.FirstDisplayedScrollingRowIndex = rowHandle; } catch (InvalidOperationException) { } }
        public void MakeRowVisible(int rowHandle, bool invalidate) => MakeRowVisible(rowHandle);
        public RowVisibleState IsRowVisible(int rowHandle) { var g = Grid; return g != null && IsDataRow(rowHandle) && g.Rows[rowHandle].Displayed ? RowVisibleState.Visible : RowVisibleState.Hidden; }
        public void DeleteFocusedRow() => DeleteRow(FocusedRowHandle);
        public bool IsFocusedRowDataRow() => IsDataRow(FocusedRowHandle);
        /// <summary>
        /// As on GridControl, printing does nothing in this stub.
        /// </summary>
        public void ShowPrintPreview() { }
        public void ShowRibbonPrintPreview() { }
        public void Print() { }
        public GridHitInfo CalcHitInfo(Point pt)
        {
            var hi = new GridHitInfo { HitPoint = pt, View = this };
            var g = Grid;
            if (g == null) return hi;
            var h = g.HitTest(pt.X, pt.Y);
            hi.Column = h.ColumnIndex >= 0 ? g.Columns[h.ColumnIndex].Tag as GridColumn : null;
            switch (h.Type)
            {
                case DataGridViewHitTestType.Cell: hi.HitTest = GridHitTest.RowCell; hi.RowHandle = h.RowIndex == g.NewRowIndex && g.AllowUserToAddRows ? GridControl.NewItemRowHandle : h.RowIndex; break;
                case DataGridViewHitTestType.RowHeader: hi.HitTest = GridHitTest.RowIndicator; hi.RowHandle = h.RowIndex; break;
                case DataGridViewHitTestType.ColumnHeader: hi.HitTest = GridHitTest.Column; break;
                case DataGridViewHitTestType.TopLeftHeader: hi.HitTest = GridHitTest.ColumnButton; break;
                case DataGridViewHitTestType.None: hi.HitTest = GridHitTest.EmptyRow; break;
                default: hi.HitTest = GridHitTest.None; break;
            }
            return hi;
        }
        public GridHitInfo CalcHitInfo(int x, int y) => CalcHitInfo(new Point(x, y));
        /// <summary>
        /// Always null here, because no row is a group row.
        /// </summary>
        public object GetGroupRowValue(int rowHandle) => null;
        public object GetGroupRowValue(int rowHandle, GridColumn column) => null;
        protected internal override void ApplySettings(DataGridView g)
        {
            base.ApplySettings(g);
            var editable = OptionsBehavior.Editable && !OptionsBehavior.ReadOnly;
            g.ReadOnly = !editable;
            g.AllowUserToAddRows = editable && OptionsView.NewItemRowPosition != NewItemRowPosition.None && OptionsBehavior.AllowAddRows != DefaultBoolean.False && (source?.AllowNew ?? false);
            g.MultiSelect = OptionsSelection.MultiSelect;
            g.SelectionMode = OptionsSelection.MultiSelectMode == GridMultiSelectMode.CellSelect ? DataGridViewSelectionMode.CellSelect : DataGridViewSelectionMode.FullRowSelect;
            g.RowHeadersVisible = OptionsView.ShowIndicator;
            g.ColumnHeadersVisible = OptionsView.ShowColumnHeaders;
            g.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing;
            g.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving;
            g.AllowUserToResizeRows = OptionsCustomization.AllowRowSizing;
            if (rowHeight > 0) g.RowTemplate.Height = rowHeight;
            g.DefaultCellStyle.WrapMode = OptionsView.RowAutoHeight ? DataGridViewTriState.True : DataGridViewTriState.False;
            g.AutoSizeRowsMode = OptionsView.RowAutoHeight ? DataGridViewAutoSizeRowsMode.AllCells : DataGridViewAutoSizeRowsMode.None;
        }
        protected internal override void ApplyAutoWidth(DataGridView g)
        {
            foreach (DataGridViewColumn dc in g.Columns)
                dc.AutoSizeMode = OptionsView.ColumnAutoWidth && !(dc.Tag is GridColumn c && c.OptionsColumn.FixedWidth) ? DataGridViewAutoSizeColumnMode.Fill : DataGridViewAutoSizeColumnMode.None;
        }

        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event Base.RowCellCustomDrawEventHandler CustomDrawCell;
        public event RowCellStyleEventHandler RowCellStyle;
        public event RowStyleEventHandler RowStyle;
        public event CustomRowCellEditEventHandler CustomRowCellEdit;
        protected virtual void RaiseCustomDrawCell(Base.RowCellCustomDrawEventArgs e) => CustomDrawCell?.Invoke(this, e);
        internal void RaiseCustomDrawCellCore(Base.RowCellCustomDrawEventArgs e) => RaiseCustomDrawCell(e);
        internal bool HasCustomDrawCell => CustomDrawCell != null;
        internal void RaiseRowCellStyle(RowCellStyleEventArgs e) => RowCellStyle?.Invoke(this, e);
        internal void RaiseRowStyle(RowStyleEventArgs e) => RowStyle?.Invoke(this, e);
        internal void RaisePopupMenuShowing(PopupMenuShowingEventArgs e) => PopupMenuShowing?.Invoke(this, e);
        /// <summary>
        /// The item chosen by CustomRowCellEdit is used only for the cell's display text in
        /// OnCellFormatting. Editing still uses the DataGridView column built from ColumnEdit.
        /// DevExpress uses the chosen item as the cell's in-place editor.
        /// </summary>
        internal RepositoryItem GetCellEdit(int rowHandle, GridColumn c) { if (CustomRowCellEdit == null) return c.ColumnEdit; var e = new CustomRowCellEditEventArgs(rowHandle, c, c.ColumnEdit); CustomRowCellEdit(this, e); return e.RepositoryItem; }
        public override void AddNewRow() { base.AddNewRow(); }
    }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, Row, RowCell, RowIndicator, Column, ColumnButton, ColumnPanel, EmptyRow }
    public partial class GridHitInfo
    {
        public GridView View { get; internal set; }
        public Point HitPoint { get; internal set; }
        public GridHitTest HitTest { get; internal set; }
        public int RowHandle { get; internal set; } = GridControl.InvalidRowHandle;
        public GridColumn Column { get; internal set; }
        public bool InRow => HitTest == GridHitTest.Row || HitTest == GridHitTest.RowCell || HitTest == GridHitTest.RowIndicator;
        public bool InRowCell => HitTest == GridHitTest.RowCell;
        public bool InDataRow => InRow && RowHandle >= 0;
        public bool InColumnPanel => HitTest == GridHitTest.Column || HitTest == GridHitTest.ColumnPanel || HitTest == GridHitTest.ColumnButton;
        public bool IsValid => HitTest != GridHitTest.None;
        public Views.BandedGrid.GridBand Band { get; internal set; }
    }
    public partial class GridRowInfo { public int RowHandle { get; set; } public Rectangle Bounds { get; set; } public int VisibleIndex { get; set; } }
    public partial class GridCellInfo { public GridColumn Column { get; set; } public int RowHandle { get; set; } public Rectangle Bounds { get; set; } }
    public partial class GridRowInfoCollection : List<GridRowInfo> { }
    /// <summary>Layout figures of a GridView (row heights).</summary>
    public partial class GridViewInfo : Base.ViewInfo.BaseViewInfo
    {
        public GridViewInfo(GridView gridView) : base(gridView) { }
        public new GridView View => (GridView)base.View;
        /// <summary>
        /// A fixed 20 pixels in this stub; DevExpress works the minimum out from the row's font and
        /// editors.
        /// </summary>
        protected virtual int CalcMinRowHeight() => 20;
        /// <summary>
        /// Never filled in this stub, so it stays empty, and GetGridCellInfo gives empty Bounds. In
        /// DevExpress, RowsInfo lists the rows on screen after layout.
        /// </summary>
        public GridRowInfoCollection RowsInfo { get; } = new GridRowInfoCollection();
        public GridCellInfo GetGridCellInfo(int rowHandle, GridColumn column) => new GridCellInfo { RowHandle = rowHandle, Column = column };
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    public partial class GridBand : Component
    {
        string caption = "";
        public GridBand() { Columns = new GridBandColumnCollection(this); Children = new GridBandCollection(null, this); }
        public string Name { get; set; } = "";
        public string Caption { get => caption; set => caption = value ?? ""; }
        public string CustomizationCaption { get; set; } = "";
        public bool Visible { get; set; } = true;
        public int VisibleIndex { get; set; }
        public int Width { get; set; } = 75;
        public int RowCount { get; set; } = 1;
        public object Tag { get; set; }
        public Columns.FixedStyle Fixed { get; set; }
        public GridBandColumnCollection Columns { get; }
        public GridBandCollection Children { get; }
        public BandedGridView View { get; internal set; }
        public GridBandCollection Collection { get; internal set; }
        public int Index => Collection?.IndexOf(this) ?? -1;
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public ImageOptionsBase ImageOptions { get; } = new ImageOptionsBase();
        public string ToolTip { get; set; } = "";
        public bool HasChildren => Children.Count > 0;
        public string GetCaption() => caption;
        public override string ToString() => caption;
    }
    public partial class GridBandCollection : CollectionBase
    {
        public GridBandCollection(BandedGridView view, GridBand owner) { View = view; OwnerBand = owner; }
        public BandedGridView View { get; }
        public GridBand OwnerBand { get; }
        public GridBand this[int index] => (GridBand)List[index];
        public GridBand this[string name] => InnerList.Cast<GridBand>().FirstOrDefault(b => b.Name == name);
        public GridBand Add() { var b = new GridBand(); Add(b); return b; }
        public int Add(GridBand band) { band.Collection = this; band.View = View ?? OwnerBand?.View; return List.Add(band); }
        public void AddRange(GridBand[] bands) { foreach (var b in bands) Add(b); }
        public void Remove(GridBand band) => List.Remove(band);
        public int IndexOf(GridBand band) => List.IndexOf(band);
        public bool Contains(GridBand band) => List.Contains(band);
    }
    public partial class BandedGridColumn : GridColumn
    {
        GridBand ownerBand;
        public GridBand OwnerBand { get => ownerBand; set { ownerBand?.Columns.InnerRemove(this); ownerBand = value; value?.Columns.InnerAdd(this); } }
        public int RowIndex { get; set; }
        public override string GetCaption() => base.GetCaption();
    }
    public partial class GridBandColumnCollection : CollectionBase
    {
        public GridBandColumnCollection(GridBand band) { Band = band; }
        public GridBand Band { get; }
        public BandedGridColumn this[int index] => (BandedGridColumn)List[index];
        public void Add(BandedGridColumn c) { c.OwnerBand = Band; }
        public void AddRange(BandedGridColumn[] cols) { foreach (var c in cols) Add(c); }
        public void Remove(BandedGridColumn c) { if (c.OwnerBand == Band) c.OwnerBand = null; }
        internal void InnerAdd(BandedGridColumn c) { if (!List.Contains(c)) List.Add(c); }
        internal void InnerRemove(BandedGridColumn c) => List.Remove(c);
        public bool Contains(BandedGridColumn c) => List.Contains(c);
        public int IndexOf(BandedGridColumn c) => List.IndexOf(c);
    }
    public partial class BandedGridColumnCollection : GridColumnCollection
    {
        public BandedGridColumnCollection(ColumnView view) : base(view) { }
        protected override GridColumn CreateColumn() => new BandedGridColumn();
        public new BandedGridColumn this[int index] => (BandedGridColumn)base[index];
        public new BandedGridColumn this[string fieldName] => (BandedGridColumn)base[fieldName];
        public new BandedGridColumn ColumnByFieldName(string fieldName) => (BandedGridColumn)base.ColumnByFieldName(fieldName);
        public new BandedGridColumn ColumnByName(string name) => (BandedGridColumn)base.ColumnByName(name);
        public void AddRange(BandedGridColumn[] columns) => base.AddRange(columns);
    }

    /// <summary>A GridView whose columns sit in bands; shown flat here (bands' captions prefix the column header).</summary>
    public partial class BandedGridView : GridView
    {
        /// <summary>
        /// Bands are kept, but BuildGridColumns doesn't read them. Columns show in one flat header
        /// row ordered by VisibleIndex, with no band headers. DevExpress draws the bands above
        /// their columns.
        /// </summary>
        public BandedGridView() { Bands = new GridBandCollection(this, null); }
        public BandedGridView(GridControl ownerGrid) : base(ownerGrid) { Bands = new GridBandCollection(this, null); }
        protected override string ViewName => "BandedGridView";
        protected override GridColumnCollection CreateColumnCollection() => new BandedGridColumnCollection(this);
        protected internal override GridColumn CreateColumnInstance() => new BandedGridColumn();
        public new BandedGridColumnCollection Columns => (BandedGridColumnCollection)base.Columns;
        public GridBandCollection Bands { get; }
    }
    public partial class GridBandCollection { internal void InnerAdd(GridBand b) => List.Add(b); }
}

namespace DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
{
    public partial class BandedGridViewInfo : Views.Grid.ViewInfo.GridViewInfo
    {
        public BandedGridViewInfo(BandedGridView view) : base(view) { }
        public new BandedGridView View => (BandedGridView)base.View;
    }
    public partial class BandedGridHitInfo : Views.Grid.ViewInfo.GridHitInfo { }
}

namespace DevExpress.XtraGrid.Views.Card { }
namespace DevExpress.XtraGrid.Views { }
namespace DevExpress.XtraGrid.Menu
{
    /// <summary>Menu of a grid (header or row) offered in PopupMenuShowing.</summary>
    public partial class GridViewMenu : DXPopupMenu
    {
        public GridViewMenu(GridView view) { View = view; }
        public GridView View { get; }
        /// <summary>
        /// Adds no items in this stub, so a menu offered in PopupMenuShowing starts empty, and
        /// ShowGridMenu shows it only if a handler added items. The DevExpress column menu comes
        /// with its standard sorting and column items.
        /// </summary>
        public virtual void Init(Views.Grid.ViewInfo.GridHitInfo info) { }
        public void Show(Point pt) { if (View?.GridControl != null) ShowPopup(View.GridControl.InnerGrid, pt); }
    }
    public partial class GridViewColumnMenu : GridViewMenu
    {
        public GridViewColumnMenu(GridView view) : base(view) { }
        public GridColumn Column { get; internal set; }
        public void Init(GridColumn column) => Column = column;
    }
}

namespace DevExpress.XtraGrid
{
    using DevExpress.XtraGrid.Views.Grid.ViewInfo;
    public partial class GridControl
    {
        int dirtyRow = -1;
        ColumnView CV => mainView as ColumnView;
        GridView GV => mainView as GridView;
        /// <summary>Forwards the DataGridView's events to the main view (with the view as sender).</summary>
        void WireGrid()
        {
            grid.CurrentCellChanged += (s, e) => { if (CV != null && !CV.IsBinding) CV.CheckFocusedRowChanged(); };
            grid.SelectionChanged += (s, e) => { if (CV != null && !CV.IsBinding) CV.RaiseSelectionChanged(new Data.SelectionChangedEventArgs()); };
            grid.DataError += (s, e) => e.ThrowException = false;
            grid.CellFormatting += OnCellFormatting;
            grid.CellPainting += OnCellPainting;
            grid.CellValueChanged += (s, e) =>
            {
                if (e.RowIndex < 0 || e.ColumnIndex < 0 || CV == null || CV.IsBinding) return;
                dirtyRow = e.RowIndex;
                if (grid.Columns[e.ColumnIndex].Tag is GridColumn c) CV.RaiseCellValueChanged(new CellValueChangedEventArgs(e.RowIndex, c, grid[e.ColumnIndex, e.RowIndex].Value));
            };
            grid.CurrentCellDirtyStateChanged += (s, e) => { if (grid.CurrentCell != null && grid.IsCurrentCellDirty) dirtyRow = grid.CurrentCell.RowIndex; };
            grid.EditingControlShowing += (s, e) => CV?.RaiseShownEditor();
            grid.CellEndEdit += (s, e) =>
            {
                var dc = e.ColumnIndex >= 0 ? grid.Columns[e.ColumnIndex] : null;
                if (dc != null && dc.DataPropertyName == "" && dc.Tag is GridColumn c && CV != null && e.RowIndex >= 0)
                    CV.RaiseCustomUnboundColumnData(new CustomColumnDataEventArgs(c, grid[e.ColumnIndex, e.RowIndex].Value, false, CV.GetRow(e.RowIndex)));
            };
            grid.RowValidating += (s, e) =>
            {
                if (CV == null || CV.IsBinding || e.RowIndex != dirtyRow) return;
                if (!CV.ValidateRowCore(e.RowIndex)) e.Cancel = true;
            };
            grid.RowValidated += (s, e) =>
            {
                if (CV == null || CV.IsBinding || e.RowIndex != dirtyRow) return;
                dirtyRow = -1;
                if (e.RowIndex < grid.Rows.Count && (!grid.AllowUserToAddRows || e.RowIndex != grid.NewRowIndex)) CV.RaiseRowUpdated(new RowObjectEventArgs(e.RowIndex, CV.GetRow(e.RowIndex)));
            };
            grid.UserAddedRow += (s, e) => { if (CV != null) { CV.RaiseInitNewRow(new global::DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs(e.Row.Index - 1)); CV.RaiseRowCountChanged(); } };
            grid.UserDeletedRow += (s, e) => CV?.RaiseRowCountChanged();
            grid.Click += (s, e) => mainView?.RaiseClick(e);
            // The view hands on mouse args with the pointer's place in the grid, as its handlers read them (DXMouseEventArgs).
            grid.DoubleClick += (s, e) => { var p = grid.PointToClient(MousePosition); mainView?.RaiseDoubleClick(DXMouseEventArgs.GetMouseArgs(e as MouseEventArgs ?? new MouseEventArgs(MouseButtons.Left, 2, p.X, p.Y, 0))); };
            grid.MouseDown += (s, e) => mainView?.RaiseMouseDown(DXMouseEventArgs.GetMouseArgs(e));
            grid.MouseMove += (s, e) => mainView?.RaiseMouseMove(DXMouseEventArgs.GetMouseArgs(e));
            grid.MouseUp += (s, e) => { mainView?.RaiseMouseUp(DXMouseEventArgs.GetMouseArgs(e)); if (e.Button == MouseButtons.Right) ShowGridMenu(e.Location); };
            grid.KeyDown += (s, e) => { RaiseProcessGridKey(e); if (!e.Handled) mainView?.RaiseKeyDown(e); };
            grid.KeyPress += (s, e) => mainView?.RaiseKeyPress(e);
            grid.Leave += (s, e) => mainView?.RaiseLostFocus();
            grid.ColumnWidthChanged += (s, e) => { if (CV != null && !CV.IsBinding && e.Column.Tag is GridColumn c) { c.SetWidthQuiet(e.Column.Width); CV.RaiseColumnWidthChanged(c); } };
            grid.ColumnDisplayIndexChanged += (s, e) =>
            {
                if (CV == null || CV.IsBinding || !(e.Column.Tag is GridColumn c)) return;
                foreach (DataGridViewColumn dc in grid.Columns) (dc.Tag as GridColumn)?.SetVisibleIndexQuiet(dc.DisplayIndex);
                CV.RaiseColumnPositionChanged(c);
            };
            grid.Sorted += (s, e) =>
            {
                if (CV == null) return;
                foreach (DataGridViewColumn dc in grid.Columns) if (dc.Tag is GridColumn c) c.SortOrderQuiet(dc == grid.SortedColumn ? (grid.SortOrder == SortOrder.Descending ? Data.ColumnSortOrder.Descending : Data.ColumnSortOrder.Ascending) : Data.ColumnSortOrder.None);
                CV.RaiseEndSorting();
            };
        }
        void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            var v = GV;
            if (v == null || e.RowIndex < 0 || e.ColumnIndex < 0 || v.IsBinding) return;
            if (grid.AllowUserToAddRows && e.RowIndex == grid.NewRowIndex) return;
            var dc = grid.Columns[e.ColumnIndex];
            if (!(dc.Tag is GridColumn c)) return;
            int h = e.RowIndex;
            object value = dc.DataPropertyName == "" ? v.GetRowCellValue(h, c) : e.Value;
            var edit = v.GetCellEdit(h, c);
            if (dc is DataGridViewCheckBoxColumn) { if (dc.DataPropertyName == "") e.Value = edit is RepositoryItemCheckEdit ck ? Equals(value, ck.ValueChecked) : (object)(value is bool b && b); }
            else if (!(dc is DataGridViewComboBoxColumn) || edit is RepositoryItemLookUpEditBase) { e.Value = v.CellDisplayText(h, c, value, edit); e.FormattingApplied = true; } // Mono's combo cell shows the value itself
            var app = new AppearanceObject();
            if (c.AppearanceCell.Options.UseBackColor) app.BackColor = c.AppearanceCell.BackColor;
            if (c.AppearanceCell.Options.UseForeColor) app.ForeColor = c.AppearanceCell.ForeColor;
            if (c.AppearanceCell.Options.UseFont) app.Font = c.AppearanceCell.Font;
            var state = grid.Rows[h].Selected ? GridRowCellState.Selected : GridRowCellState.Default;
            v.RaiseRowStyle(new RowStyleEventArgs(h, app, state));
            v.RaiseRowCellStyle(new RowCellStyleEventArgs(h, c, state, app) { CellValue = value });
            if (app.Options.UseBackColor && !app.BackColor.IsEmpty) e.CellStyle.BackColor = app.BackColor;
            if (app.Options.UseForeColor && !app.ForeColor.IsEmpty) e.CellStyle.ForeColor = app.ForeColor;
            if (app.Options.UseFont) e.CellStyle.Font = app.Font;
        }
        void OnCellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            var v = GV;
            if (v == null || e.RowIndex < 0 || e.ColumnIndex < 0 || v.IsBinding) return;
            if (grid.AllowUserToAddRows && e.RowIndex == grid.NewRowIndex) return;
            if (!(grid.Columns[e.ColumnIndex].Tag is GridColumn c)) return;
            var app = new AppearanceObject();
            var a = new RowCellCustomDrawEventArgs(new Utils.Drawing.GraphicsCache(e.Graphics), e.CellBounds, app, e.RowIndex, c, v.GetRowCellValue(e.RowIndex, c), Convert.ToString(e.FormattedValue));
            v.RaiseCustomDrawCellCore(a);
            if (a.Handled) e.Handled = true;
        }
        /// <summary>Right click: the view's PopupMenuShowing gets a (header or row) menu; shown when it has items.</summary>
        void ShowGridMenu(Point pt)
        {
            var v = GV;
            if (v == null) return;
            var hi = v.CalcHitInfo(pt);
            var type = hi.InColumnPanel ? global::DevExpress.XtraGrid.Views.Grid.GridMenuType.Column : hi.InRow ? global::DevExpress.XtraGrid.Views.Grid.GridMenuType.Row : global::DevExpress.XtraGrid.Views.Grid.GridMenuType.User;
            if (hi.InRow && hi.RowHandle >= 0 && hi.RowHandle != v.FocusedRowHandle) v.FocusedRowHandle = hi.RowHandle;
            global::DevExpress.XtraGrid.Menu.GridViewMenu menu = type == global::DevExpress.XtraGrid.Views.Grid.GridMenuType.Column ? new global::DevExpress.XtraGrid.Menu.GridViewColumnMenu(v) { Column = hi.Column } : new global::DevExpress.XtraGrid.Menu.GridViewMenu(v);
            var e = new global::DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs(type, menu, hi, true);
            v.RaisePopupMenuShowing(e);
            if (e.Allow && e.Menu != null && e.Menu.Items.VisibleItemCount > 0) e.Menu.ShowPopup(grid, pt);
        }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public partial class GridColumn { internal void SortOrderQuiet(Data.ColumnSortOrder o) { var v = View; View = null; SortOrder = o; View = v; } }
}
