// Stand-in for DevExpress (no registry serves it): the data grid, written from the callers, on a Windows Forms DataGridView.
// GridControl shows its MainView (a GridView) in a DataGridView in virtual mode: the view keeps the list of data-source rows
// that pass the find text / row filter, in SortInfo order, and the DataGridView asks it for the cell values.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Localization;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.Data
{
    /// <summary>
    /// Data-source rows reach the screen through GridView.RefreshData, which keeps the source
    /// indices that pass the find text and CustomRowFilter, ordered by SortInfo, and the
    /// DataGridView's CellValueNeeded and CellValuePushed handlers read and write cell values
    /// through that index list. Changes to columns, sort info and options call back into the owning
    /// view (ColumnsChanged, SortChanged, ApplyOptions), which rebuilds the DataGridView's columns
    /// and settings and refreshes the rows. A view shows nothing until it is linked to a
    /// GridControl: the MainView setter and the view's GridControl setter point each at the other,
    /// and that link attaches the view's event handlers.
    /// </summary>
    public enum ColumnSortOrder { None, Ascending, Descending }
}

namespace DevExpress.XtraGrid
{
    public class GridControl : BaseControl
    {
        /// <summary>Row handle that stands for no row.</summary>
        public const int InvalidRowHandle = int.MinValue;
        internal readonly DataGridView grid = new DataGridView
        {
            Dock = DockStyle.Fill, VirtualMode = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false, RowHeadersWidth = 24,
            BackgroundColor = SystemColors.Window, BorderStyle = System.Windows.Forms.BorderStyle.None
        };
        internal readonly Panel findPanel = new Panel { Dock = DockStyle.Top, Height = 28, Visible = false, Padding = new Padding(4) };
        internal readonly TextBox findBox = new TextBox { Dock = DockStyle.Fill };
        internal readonly Label findLabel = new Label { Dock = DockStyle.Left, AutoSize = true, TextAlign = ContentAlignment.MiddleLeft };
        internal readonly Button clearButton = new Button { Dock = DockStyle.Right, Width = 70, Visible = false };
        internal readonly Label captionLabel = new Label { Dock = DockStyle.Top, Height = 22, Visible = false, TextAlign = ContentAlignment.MiddleCenter, BackColor = SystemColors.ControlLight };
        GridView mainView;
        object dataSource;

        public GridControl()
        {
            findPanel.Controls.Add(findBox);
            findPanel.Controls.Add(findLabel);
            findPanel.Controls.Add(clearButton);
            Controls.Add(grid);
            Controls.Add(findPanel);
            Controls.Add(captionLabel);
        }
        public ViewCollection ViewCollection { get; } = new ViewCollection();
        public BaseView MainView
        {
            get => mainView;
            set { mainView = value as GridView; if (mainView != null && mainView.GridControl != this) mainView.GridControl = this; }
        }
        public object DataSource
        {
            get => dataSource;
            set { dataSource = value; mainView?.SetDataSource(value); }
        }
        /// <summary>
        /// DataMember is only stored in this stub and nothing reads it, so the whole DataSource is
        /// always bound; the real grid uses it to pick a list inside the data source, such as a
        /// table of a DataSet.
        /// </summary>
        public string DataMember { get; set; } = "";
        public void RefreshDataSource() => mainView?.RefreshData();
        protected override Size DefaultSize => new Size(400, 200);
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }

    public class ViewCollection : Collection<BaseView>
    {
        public void AddRange(BaseView[] views) { foreach (var v in views) Add(v); }
    }

    public class BaseView : Component, ISupportInitialize
    {
        public string Name { get; set; } = "";
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
    }

    public class ColumnView : BaseView { }

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    /// <summary>Asks whether a data-source row shows: set Visible and Handled to decide it.</summary>
    public class RowFilterEventArgs : EventArgs
    {
        public RowFilterEventArgs(int listSourceRow, bool visible) { ListSourceRow = listSourceRow; Visible = visible; }
        public int ListSourceRow { get; }
        public bool Visible { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void RowFilterEventHandler(object sender, RowFilterEventArgs e);

    public class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object Value { get; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum GroupFooterShowMode { Hidden, VisibleIfExpanded, VisibleAlways }
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }

    public class GridOptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public DefaultBoolean AllowAddRows { get; set; } = DefaultBoolean.Default;
    }
    public class GridOptionsClipboard { public DefaultBoolean CopyColumnHeaders { get; set; } = DefaultBoolean.Default; }
    public class GridOptionsCustomization
    {
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowQuickHideColumns { get; set; } = true;
        public bool AllowSort { get; set; } = true;
    }
    public class GridOptionsDetail { public bool EnableMasterViewMode { get; set; } = true; }
    /// <summary>
    /// In this stub ShowFindButton shows or hides the Clear button, since no Find button exists, so
    /// in FindClick mode only Enter starts a search; the real grid shows a Find button.
    /// HighlightFindResults and ShowCloseButton are never read here, so matches are not highlighted
    /// as they are in the real grid.
    /// </summary>
    public class ColumnViewOptionsFind
    {
        public bool AlwaysVisible { get; set; }
        public int FindDelay { get; set; } = 1000;
        /// <summary>Field names searched, separated by ';', or "*" for every column.</summary>
        public string FindFilterColumns { get; set; } = "*";
        public FindMode FindMode { get; set; }
        public bool HighlightFindResults { get; set; } = true;
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowFindButton { get; set; } = true;
    }
    public class GridOptionsMenu
    {
        public bool EnableColumnMenu { get; set; } = true;
        public bool EnableFooterMenu { get; set; } = true;
        public bool EnableGroupPanelMenu { get; set; } = true;
        public bool ShowAutoFilterRowItem { get; set; } = true;
        public bool ShowDateTimeGroupIntervalItems { get; set; } = true;
        public bool ShowGroupSortSummaryItems { get; set; } = true;
        public bool ShowSplitItem { get; set; } = true;
    }
    public class GridOptionsPrint
    {
        public bool AutoWidth { get; set; } = true;
        public bool ExpandAllDetails { get; set; }
        public bool PrintDetails { get; set; }
    }
    /// <summary>
    /// MultiSelect is never read in this stub and the DataGridView keeps MultiSelect off, so only
    /// one row can be selected; the real grid lets several rows be selected when this is set.
    /// </summary>
    public class GridOptionsSelection
    {
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceHideSelection { get; set; } = true;
        public bool UseIndicatorForSelection { get; set; } = true;
        public bool MultiSelect { get; set; }
    }
    /// <summary>
    /// GroupFooterShowMode, ShowGroupPanel and ShowFilterPanelMode are never read in this stub,
    /// which has no grouping and no filter panel; the real grid uses them to show those parts.
    /// </summary>
    public class GridOptionsView
    {
        public bool ColumnAutoWidth { get; set; } = true;
        public GroupFooterShowMode GroupFooterShowMode { get; set; } = GroupFooterShowMode.VisibleIfExpanded;
        public bool RowAutoHeight { get; set; }
        public bool ShowColumnHeaders { get; set; } = true;
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public bool ShowGroupPanel { get; set; } = true;
        public DefaultBoolean ShowHorizontalLines { get; set; } = DefaultBoolean.Default;
        public bool ShowIndicator { get; set; } = true;
        public DefaultBoolean ShowVerticalLines { get; set; } = DefaultBoolean.Default;
        public bool ShowViewCaption { get; set; }
    }
    /// <summary>
    /// Only FocusedRow's back and fore colors are applied in this stub, through ApplyOptions;
    /// HeaderPanel, Row and ViewCaption are stored but never drawn, unlike the real grid, which
    /// paints with them.
    /// </summary>
    public class GridViewAppearances
    {
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject ViewCaption { get; } = new AppearanceObject();
    }

    public class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; }
        public ColumnSortOrder SortOrder { get; }
    }

    public class GridColumnSortInfoCollection : Collection<GridColumnSortInfo>
    {
        readonly GridView view;
        internal GridColumnSortInfoCollection(GridView view) { this.view = view; }
        /// <summary>Sorts by the given columns, the first one first.</summary>
        public void ClearAndAddRange(GridColumnSortInfo[] sortInfos)
        {
            Items.Clear();
            foreach (var s in sortInfos.Where(s => s?.Column != null)) Items.Add(s);
            view.SortChanged();
        }
        protected override void InsertItem(int index, GridColumnSortInfo item) { base.InsertItem(index, item); view.SortChanged(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); view.SortChanged(); }
        protected override void ClearItems() { base.ClearItems(); view.SortChanged(); }
    }

    public class CustomRowCellEditEventArgs : EventArgs
    {
        public CustomRowCellEditEventArgs(int rowHandle, GridColumn column, RepositoryItem item) { RowHandle = rowHandle; Column = column; RepositoryItem = item; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public RepositoryItem RepositoryItem { get; set; }
    }
    public delegate void CustomRowCellEditEventHandler(object sender, CustomRowCellEditEventArgs e);

    /// <summary>Rows and columns of a data source, shown by its GridControl's DataGridView.</summary>
    public class GridView : ColumnView
    {
        GridControl control;
        object dataSource;
        IList list;
        PropertyDescriptorCollection props;
        List<int> rows = new List<int>();
        int focusedHandle = GridControl.InvalidRowHandle;
        readonly Timer findTimer = new Timer();
        bool wiring, autoColumns;

        public GridView()
        {
            Columns = new GridColumnCollection(this);
            SortInfo = new GridColumnSortInfoCollection(this);
            findTimer.Tick += (s, e) => { findTimer.Stop(); ApplyFindFilter(control?.findBox.Text ?? ""); };
        }
        public GridColumnCollection Columns { get; }
        public GridColumnSortInfoCollection SortInfo { get; }
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsClipboard OptionsClipboard { get; } = new GridOptionsClipboard();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsDetail OptionsDetail { get; } = new GridOptionsDetail();
        public ColumnViewOptionsFind OptionsFind { get; } = new ColumnViewOptionsFind();
        public GridOptionsMenu OptionsMenu { get; } = new GridOptionsMenu();
        public GridOptionsPrint OptionsPrint { get; } = new GridOptionsPrint();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public DrawFocusRectStyle FocusRectStyle { get; set; } = DrawFocusRectStyle.CellFocus;
        public int ColumnPanelRowHeight { get; set; } = -1;
        /// <summary>
        /// ActiveFilterEnabled is stored but never read in this stub, so turning it off changes
        /// nothing; in the real grid it switches the column filter off and on.
        /// </summary>
        public bool ActiveFilterEnabled { get; set; } = true;
        public string ViewCaption { get => viewCaption; set { viewCaption = value; ApplyOptions(); } }
        string viewCaption = "";
        public string FindFilterText { get; private set; } = "";

        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event RowFilterEventHandler CustomRowFilter;
        public event CustomRowCellEditEventHandler CustomRowCellEdit;
        public event CellValueChangedEventHandler CellValueChanged;

        public GridControl GridControl
        {
            get => control;
            set
            {
                if (control == value) return;
                control = value;
                if (control == null) return;
                if (control.MainView != this) control.MainView = this;
                Wire();
            }
        }
        /// <summary>The list the rows come from (a DataTable's view, or the list given).</summary>
        public object DataSource => list;
        public int RowCount => rows.Count;
        public int FocusedRowHandle
        {
            get => focusedHandle;
            set
            {
                if (value < 0 || value >= rows.Count) value = GridControl.InvalidRowHandle;
                if (control != null && value >= 0 && control.grid.ColumnCount > 0)
                {
                    wiring = true;
                    try { control.grid.CurrentCell = control.grid[FirstShownColumn(), value]; } finally { wiring = false; }
                }
                SetFocused(value);
            }
        }
        public GridColumn FocusedColumn => control?.grid.CurrentCell == null ? null : ColumnOf(control.grid.CurrentCell.ColumnIndex);

        internal void SetDataSource(object source)
        {
            if (list is IBindingList old) old.ListChanged -= ListChanged;
            else if (list is INotifyCollectionChanged oldCollection) oldCollection.CollectionChanged -= CollectionChanged;
            dataSource = source;
            list = source is DataTable t ? t.DefaultView : source is IListSource ls ? ls.GetList() : source as IList ?? (source is IEnumerable e ? e.Cast<object>().ToList() : null);
            if (list is IBindingList bl) bl.ListChanged += ListChanged;
            // As the real grid does, a collection that tells of added and removed items (ObservableCollection) is followed too.
            else if (list is INotifyCollectionChanged collection) collection.CollectionChanged += CollectionChanged;
            props = list == null ? null : ListBindingHelper.GetListItemProperties(list);
            // Columns made from an earlier source are made again from the new one; columns the caller made stay.
            if (Columns.Count == 0 || autoColumns) { PopulateColumns(); autoColumns = true; }
            RefreshData();
        }
        void ListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted)
                props = ListBindingHelper.GetListItemProperties(list);
            RefreshData();
        }
        void CollectionChanged(object sender, NotifyCollectionChangedEventArgs e) => RefreshData();
        void PopulateColumns()
        {
            Columns.Clear();
            if (props == null) return;
            foreach (PropertyDescriptor p in props) Columns.Add(new GridColumn { FieldName = p.Name, Caption = p.DisplayName, Name = "col" + p.Name, Visible = true });
        }

        /// <summary>Reads the data source again: filter, sort and show.</summary>
        public void RefreshData()
        {
            int keepSource = focusedHandle >= 0 && focusedHandle < rows.Count ? rows[focusedHandle] : -1;
            rows = new List<int>();
            if (list != null)
            {
                for (int i = 0; i < list.Count; i++)
                {
                    var e = new RowFilterEventArgs(i, MatchesFind(i));
                    CustomRowFilter?.Invoke(this, e);
                    if (e.Handled ? e.Visible : MatchesFind(i)) rows.Add(i);
                }
                var sorts = SortInfo.ToList();
                if (sorts.Count > 0)
                {
                    var indexed = rows.Select((r, k) => new KeyValuePair<int, int>(r, k)).ToList();
                    indexed.Sort((a, b) =>
                    {
                        foreach (var s in sorts)
                        {
                            int c = CompareValues(GetListSourceRowCellValue(a.Key, s.Column.FieldName), GetListSourceRowCellValue(b.Key, s.Column.FieldName));
                            if (c != 0) return s.SortOrder == ColumnSortOrder.Descending ? -c : c;
                        }
                        return a.Value.CompareTo(b.Value);
                    });
                    rows = indexed.Select(x => x.Key).ToList();
                }
            }
            if (control == null) return;
            var g = control.grid;
            wiring = true;
            try
            {
                g.RowCount = 0;
                // A DataGridView without columns takes no rows.
                g.RowCount = g.ColumnCount == 0 ? 0 : rows.Count;
                g.Invalidate();
            }
            finally { wiring = false; }
            int newHandle = keepSource >= 0 ? rows.IndexOf(keepSource) : (rows.Count > 0 ? 0 : GridControl.InvalidRowHandle);
            if (newHandle < 0 && rows.Count > 0) newHandle = 0;
            FocusedRowHandle = newHandle;
        }
        static int CompareValues(object x, object y)
        {
            if (x == null || x is DBNull) return y == null || y is DBNull ? 0 : -1;
            if (y == null || y is DBNull) return 1;
            if (x is IComparable cx && x.GetType() == y.GetType()) return cx.CompareTo(y);
            return string.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.CurrentCultureIgnoreCase);
        }

        /// <summary>Whether a data-source row contains the find text (case-insensitive) in one of the searched fields.</summary>
        bool MatchesFind(int sourceRow)
        {
            var text = FindFilterText.Trim();
            if (text.Length == 0) return true;
            var spec = (OptionsFind.FindFilterColumns ?? "*").Trim();
            IEnumerable<string> fields = spec == "*" || spec.Length == 0 ? Columns.Where(c => c.Visible).Select(c => c.FieldName) : spec.Split(';').Select(f => f.Trim());
            return fields.Any(f => (Convert.ToString(GetListSourceRowCellValue(sourceRow, f)) ?? "").IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0);
        }
        void ApplyFindFilter(string text)
        {
            FindFilterText = text ?? "";
            if (control != null && control.findBox.Text != FindFilterText) control.findBox.Text = FindFilterText;
            findTimer.Stop();
            RefreshData();
        }

        object GetListSourceRowCellValue(int listSourceRow, string fieldName)
        {
            if (list == null || listSourceRow < 0 || listSourceRow >= list.Count) return null;
            var p = props?.Find(fieldName, true);
            return p?.GetValue(list[listSourceRow]);
        }
        int GetDataSourceRowIndex(int rowHandle) => rowHandle >= 0 && rowHandle < rows.Count ? rows[rowHandle] : -1;
        public object GetFocusedRowCellValue(string fieldName) => GetListSourceRowCellValue(GetDataSourceRowIndex(focusedHandle), fieldName);
        void SetRowCellValue(int rowHandle, GridColumn column, object value)
        {
            int i = GetDataSourceRowIndex(rowHandle);
            var p = column == null ? null : props?.Find(column.FieldName, true);
            if (i < 0 || p == null || p.IsReadOnly) return;
            p.SetValue(list[i], value == null || p.PropertyType.IsInstanceOfType(value) ? value : Convert.ChangeType(value, Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType));
            control?.grid.InvalidateRow(rowHandle);
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(rowHandle, column, p.GetValue(list[i])));
        }
        public void BestFitColumns()
        {
            if (control == null) return;
            control.grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            foreach (DataGridViewColumn c in control.grid.Columns) ((GridColumn)c.Tag).width = c.Width;
        }
        internal void SortChanged()
        {
            foreach (var c in Columns) c.sortOrder = ColumnSortOrder.None;
            foreach (var s in SortInfo) s.Column.sortOrder = s.SortOrder;
            if (control != null) foreach (DataGridViewColumn gc in control.grid.Columns)
                    gc.HeaderCell.SortGlyphDirection = ((GridColumn)gc.Tag).sortOrder == ColumnSortOrder.Ascending ? SortOrder.Ascending : ((GridColumn)gc.Tag).sortOrder == ColumnSortOrder.Descending ? SortOrder.Descending : SortOrder.None;
            RefreshData();
        }

        void SetFocused(int handle)
        {
            if (handle == focusedHandle) return;
            int old = focusedHandle;
            focusedHandle = handle;
            FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(old, handle));
        }
        int FirstShownColumn() { foreach (DataGridViewColumn c in control.grid.Columns) if (c.Visible) return c.Index; return 0; }
        GridColumn ColumnOf(int gridColumnIndex) => gridColumnIndex >= 0 && gridColumnIndex < control.grid.ColumnCount ? control.grid.Columns[gridColumnIndex].Tag as GridColumn : null;

        /// <summary>Puts the columns and options on the DataGridView.</summary>
        internal void ColumnsChanged()
        {
            if (control == null) return;
            var g = control.grid;
            wiring = true;
            try
            {
                g.Columns.Clear();
                foreach (var c in Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ThenBy(c => c.AbsoluteIndex))
                {
                    var gc = new DataGridViewTextBoxColumn
                    {
                        Name = string.IsNullOrEmpty(c.Name) ? c.FieldName : c.Name, HeaderText = c.Caption, Width = c.width, Tag = c,
                        SortMode = OptionsCustomization.AllowSort && c.OptionsColumn.AllowSort ? DataGridViewColumnSortMode.Programmatic : DataGridViewColumnSortMode.NotSortable,
                        ReadOnly = !OptionsBehavior.Editable || OptionsBehavior.ReadOnly || !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly,
                        Resizable = OptionsCustomization.AllowColumnResizing && !c.OptionsColumn.FixedWidth ? DataGridViewTriState.True : DataGridViewTriState.False
                    };
                    g.Columns.Add(gc);
                }
                g.RowCount = g.ColumnCount == 0 ? 0 : rows.Count;
            }
            finally { wiring = false; }
            ApplyOptions();
            SortChanged();
        }
        internal void ApplyOptions()
        {
            if (control == null) return;
            var g = control.grid;
            var v = OptionsView;
            g.RowHeadersVisible = v.ShowIndicator;
            g.ColumnHeadersVisible = v.ShowColumnHeaders;
            if (ColumnPanelRowHeight > 0) { g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing; g.ColumnHeadersHeight = ColumnPanelRowHeight; }
            g.AutoSizeColumnsMode = v.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
            g.AutoSizeRowsMode = v.RowAutoHeight ? DataGridViewAutoSizeRowsMode.AllCells : DataGridViewAutoSizeRowsMode.None;
            if (v.RowAutoHeight) g.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            bool h = v.ShowHorizontalLines != DefaultBoolean.False, vl = v.ShowVerticalLines != DefaultBoolean.False;
            g.CellBorderStyle = h && vl ? DataGridViewCellBorderStyle.Single : h ? DataGridViewCellBorderStyle.SingleHorizontal : vl ? DataGridViewCellBorderStyle.SingleVertical : DataGridViewCellBorderStyle.None;
            g.ReadOnly = !OptionsBehavior.Editable || OptionsBehavior.ReadOnly;
            g.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving;
            g.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing;
            g.ClipboardCopyMode = OptionsClipboard.CopyColumnHeaders == DefaultBoolean.True ? DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText : DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            g.SelectionMode = FocusRectStyle == DrawFocusRectStyle.CellFocus && OptionsSelection.EnableAppearanceFocusedCell ? DataGridViewSelectionMode.CellSelect : DataGridViewSelectionMode.FullRowSelect;
            if (Appearance.FocusedRow.Options.UseBackColor) g.DefaultCellStyle.SelectionBackColor = Appearance.FocusedRow.BackColor;
            if (Appearance.FocusedRow.Options.UseForeColor) g.DefaultCellStyle.SelectionForeColor = Appearance.FocusedRow.ForeColor;
            control.captionLabel.Visible = v.ShowViewCaption;
            control.captionLabel.Text = viewCaption ?? "";
            control.findPanel.Visible = OptionsFind.AlwaysVisible;
            control.clearButton.Visible = OptionsFind.ShowFindButton;
            control.clearButton.Text = GridLocalizer.Active.GetLocalizedString(GridStringId.FindControlClearButton);
            control.findLabel.Text = GridLocalizer.Active.GetLocalizedString(GridStringId.FindNullPrompt);
        }

        void Wire()
        {
            var g = control.grid;
            g.CellValueNeeded += (s, e) =>
            {
                var c = ColumnOf(e.ColumnIndex);
                if (c != null && e.RowIndex < rows.Count) e.Value = GetListSourceRowCellValue(rows[e.RowIndex], c.FieldName);
            };
            g.CellValuePushed += (s, e) => SetRowCellValue(e.RowIndex, ColumnOf(e.ColumnIndex), e.Value);
            g.CellFormatting += (s, e) =>
            {
                var c = ColumnOf(e.ColumnIndex);
                if (c == null) return;
                var item = c.ColumnEdit;
                if (CustomRowCellEdit != null)
                {
                    var a = new CustomRowCellEditEventArgs(e.RowIndex, c, item);
                    CustomRowCellEdit(this, a);
                    item = a.RepositoryItem;
                }
                if (item != null) { e.Value = item.GetDisplayText(e.Value); e.FormattingApplied = true; }
                var t = c.AppearanceCell.TextOptions;
                e.CellStyle.Alignment = t.HAlignment == HorzAlignment.Center ? DataGridViewContentAlignment.MiddleCenter : t.HAlignment == HorzAlignment.Far ? DataGridViewContentAlignment.MiddleRight : t.HAlignment == HorzAlignment.Near ? DataGridViewContentAlignment.MiddleLeft : e.CellStyle.Alignment;
            };
            g.CurrentCellChanged += (s, e) => { if (!wiring) SetFocused(g.CurrentCell == null ? GridControl.InvalidRowHandle : g.CurrentCell.RowIndex); };
            g.ColumnHeaderMouseClick += (s, e) =>
            {
                var c = ColumnOf(e.ColumnIndex);
                if (c == null || e.Button != MouseButtons.Left || !OptionsCustomization.AllowSort || !c.OptionsColumn.AllowSort) return;
                SortInfo.ClearAndAddRange(new[] { new GridColumnSortInfo(c, c.SortOrder == ColumnSortOrder.Ascending ? ColumnSortOrder.Descending : ColumnSortOrder.Ascending) });
            };
            g.ColumnWidthChanged += (s, e) => { if (e.Column.Tag is GridColumn c) c.width = e.Column.Width; };
            control.findBox.TextChanged += (s, e) =>
            {
                findTimer.Stop();
                if (OptionsFind.FindMode == FindMode.FindClick) return;
                findTimer.Interval = Math.Max(1, OptionsFind.FindDelay);
                findTimer.Start();
            };
            control.findBox.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ApplyFindFilter(control.findBox.Text); };
            control.clearButton.Click += (s, e) => ApplyFindFilter("");
            ColumnsChanged();
            if (control.DataSource != null && dataSource != control.DataSource) SetDataSource(control.DataSource);
        }
        public override void EndInit() { ColumnsChanged(); }
        protected override void Dispose(bool disposing) { if (disposing) findTimer.Dispose(); base.Dispose(disposing); }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool ReadOnly { get; set; }
    }

    public class GridColumn : Component
    {
        internal GridView view;
        internal int width = 75;
        internal ColumnSortOrder sortOrder;
        string caption, fieldName = "";
        bool visible = true;
        int visibleIndex = -1;
        public GridView View => view;
        public string Name { get; set; } = "";
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; view?.ColumnsChanged(); } }
        public string Caption { get => caption ?? fieldName; set { caption = value; view?.ColumnsChanged(); } }
        public int Width { get => width; set { width = value; view?.ColumnsChanged(); } }
        public bool Visible { get => visible; set { visible = value; visibleIndex = -1; PlaceLast(); view?.ColumnsChanged(); } }
        public int VisibleIndex { get => visibleIndex; set { visibleIndex = value; visible = value >= 0; view?.ColumnsChanged(); } }
        public int AbsoluteIndex => view == null ? -1 : view.Columns.IndexOf(this);
        public RepositoryItem ColumnEdit { get; set; }
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public ColumnSortOrder SortOrder
        {
            get => sortOrder;
            set { if (view != null) view.SortInfo.ClearAndAddRange(value == ColumnSortOrder.None ? new GridColumnSortInfo[0] : new[] { new GridColumnSortInfo(this, value) }); else sortOrder = value; }
        }
        internal void PlaceLast()
        {
            if (visible && visibleIndex < 0 && view != null)
                visibleIndex = view.Columns.Where(c => c != this && c.Visible).Select(c => c.VisibleIndex).DefaultIfEmpty(-1).Max() + 1;
        }
        public override string ToString() => Caption;
    }

    public class GridColumnCollection : Collection<GridColumn>
    {
        readonly GridView view;
        internal GridColumnCollection(GridView view) { this.view = view; }
        public GridColumn this[string fieldName] => this.FirstOrDefault(c => c.FieldName == fieldName) ?? this.FirstOrDefault(c => c.Name == fieldName);
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) Add(c); }
        protected override void InsertItem(int index, GridColumn item) { base.InsertItem(index, item); item.view = view; item.PlaceLast(); view.ColumnsChanged(); }
        protected override void RemoveItem(int index) { this[index].view = null; base.RemoveItem(index); view.ColumnsChanged(); }
        protected override void ClearItems() { foreach (var c in this) c.view = null; base.ClearItems(); view.ColumnsChanged(); }
    }
}

namespace DevExpress.XtraGrid.Localization
{
    public enum GridStringId { FindNullPrompt, FindControlFindButton, FindControlClearButton, CustomizationFormClearButton }

    /// <summary>Texts the grid shows; set Active to a derived localizer to change them.</summary>
    public class GridLocalizer : DevExpress.Utils.Localization.XtraLocalizer<GridStringId>
    {
        static GridLocalizer active;
        public static GridLocalizer Active { get => active ?? (active = new GridLocalizer()); set => active = value; }
        protected override void PopulateStringTable()
        {
            AddString(GridStringId.FindNullPrompt, "Enter text to search...");
            AddString(GridStringId.FindControlFindButton, "Find");
            AddString(GridStringId.FindControlClearButton, "Clear");
            AddString(GridStringId.CustomizationFormClearButton, "Clear");
        }
    }
}
