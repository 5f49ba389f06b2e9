// Stand-in for DevExpress DevExpress.Data (not Data.Filtering) and Data.Controls.ExpressionEditor, written from the callers.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
    public enum SummaryItemType { Sum, Min, Max, Count, Average, Custom, None }
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }

    public partial class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs() : this(CollectionChangeAction.Refresh, -1) { }
        /// <summary>
        /// The controllerRow argument is dropped and no ControllerRow property exists, unlike
        /// DevExpress's SelectionChangedEventArgs, which exposes it.
        /// </summary>
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; }
        public CollectionChangeAction Action { get; }
    }
    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);

    /// <summary>Row access of a view's data (stand-in: over the view's list).</summary>
    public partial class BaseGridController { }
    public partial class BaseListSourceDataController : BaseGridController
    {
        internal XtraGrid.Views.Base.BaseView View;
        internal CurrencyManager CurrencyManager => (View as XtraGrid.Views.Base.ColumnView)?.source?.CurrencyManager;
        public bool IsCurrentRowModified => (View as XtraGrid.Views.Base.ColumnView)?.FocusedRowModified ?? false;
    }
    public partial class CurrencyDataController : BaseListSourceDataController { }
}

namespace DevExpress.Data.Browsing { }

namespace DevExpress.Data.Controls.ExpressionEditor
{
    public partial class ColumnInfo
    {
        public string Name { get; set; } = "";
        public string Category { get; set; } = "";
        public string Description { get; set; } = "";
        public Type Type { get; set; }
    }
    public partial class ExpressionEditorContext
    {
        public List<ColumnInfo> Columns { get; } = new List<ColumnInfo>();
    }
    public static partial class ExpressionEditorContextHelperUI
    {
        public static ExpressionEditorContext CreateContext() => new ExpressionEditorContext();
    }
    /// <summary>Holds the expression being edited and the columns it may use.</summary>
    public partial class ExpressionEditorControl
    {
        public string Expression { get; set; } = "";
        public ExpressionEditorContext Context { get; set; } = new ExpressionEditorContext();
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel(null);
    }
    /// <summary>Edits the control's Expression: a text box, the column list (double-click inserts [Name]) and OK/Cancel raising Ok/Cancel.</summary>
    public partial class ExpressionEditorView : Form
    {
        readonly TextBox text = new TextBox { Multiline = true, Dock = DockStyle.Fill, ScrollBars = ScrollBars.Vertical };
        /// <summary>
        /// DevExpress's expression editor also offers lists of functions and operators and checks
        /// the expression; this stub offers none of these.
        /// </summary>
        public ExpressionEditorView(LookAndFeel.UserLookAndFeel lookAndFeel, ExpressionEditorControl control)
        {
            Text = "Expression";
            Size = new Size(600, 400);
            var list = new ListBox { Dock = DockStyle.Right, Width = 200, IntegralHeight = false };
            foreach (var c in control.Context.Columns) list.Items.Add(c.Name);
            list.DoubleClick += (s, e) => { if (list.SelectedItem != null) text.SelectedText = "[" + list.SelectedItem + "]"; };
            text.Text = control.Expression ?? "";
            text.TextChanged += (s, e) => control.Expression = text.Text;
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, AutoSize = true };
            var cancel = new Button { Text = "Cancel" }; var ok = new Button { Text = "OK" };
            ok.Click += (s, e) => Ok?.Invoke(this, EventArgs.Empty);
            cancel.Click += (s, e) => Cancel?.Invoke(this, EventArgs.Empty);
            buttons.Controls.Add(cancel); buttons.Controls.Add(ok);
            Controls.Add(text); Controls.Add(list); Controls.Add(buttons);
        }
        public event EventHandler Ok;
        public event EventHandler Cancel;
    }
}

namespace DevExpress.Data
{
    // Raised before a row is deleted; Cancel keeps it.
    public partial class RowDeletingEventArgs : CancelEventArgs
    {
        public RowDeletingEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; }
        public object Row { get; }
    }
    public delegate void RowDeletingEventHandler(object sender, RowDeletingEventArgs e);
}
