// Stand-in for DevExpress (no registry serves it): the tree list, written from the callers, on a Windows Forms TreeView.
// Nodes come from AppendNode (unbound) or from DataSource rows linked by KeyFieldName/ParentFieldName; the TreeView shows
// them with one owner-drawn cell per visible column under a drawn header, and cells edit through the columns' repository items.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList
{
    public enum ShowButtonModeEnum { Default, ShowAlways, ShowForFocusedCell, ShowForFocusedRow, ShowOnlyInEditor }
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }
    public enum NodeChangeTypeEnum { Add, Remove, Expanded, Collapsed, CheckedState, Tag, ParentNode }
    public enum ExceptionMode { DisplayError, ThrowException, NoAction, Ignore }

    public class TreeListOptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool EnableFiltering { get; set; }
        public bool ResizeNodes { get; set; } = true;
    }
    public class TreeListOptionsCustomization
    {
        /// <summary>
        /// This stub never moves a column by dragging its header, whatever AllowColumnMoving says,
        /// unlike DevExpress; the header reads AllowColumnResizing and AllowSort, and
        /// AllowQuickHideColumns is only stored.
        /// </summary>
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowQuickHideColumns { get; set; } = true;
        public bool AllowSort { get; set; } = true;
    }
    /// <summary>
    /// These are only stored: this stub opens no column or footer menu, unlike DevExpress, where
    /// they decide which menus and items appear.
    /// </summary>
    public class TreeListOptionsMenu
    {
        public bool EnableColumnMenu { get; set; } = true;
        public bool EnableFooterMenu { get; set; } = true;
        public bool ShowAutoFilterRowItem { get; set; } = true;
    }
    public class TreeListOptionsFilter
    {
        public bool AllowColumnMRUFilterList { get; set; } = true;
        public bool AllowFilterEditor { get; set; } = true;
        public bool AllowMRUFilterList { get; set; } = true;
    }
    /// <summary>
    /// Only stored: this stub has no find panel, unlike DevExpress, where FindFilterColumns picks
    /// the columns the find panel searches.
    /// </summary>
    public class TreeListOptionsFind { public string FindFilterColumns { get; set; } = "*"; }
    /// <summary>
    /// Only stored: this stub prints nothing, unlike DevExpress, where PrintAllNodes decides
    /// whether collapsed nodes are printed too.
    /// </summary>
    public class TreeListOptionsPrint { public bool PrintAllNodes { get; set; } }
    public class TreeListOptionsSelection
    {
        public bool InvertSelection { get; set; }
        /// <summary>
        /// Only stored: the TreeView behind this stub selects one node at a time, unlike
        /// DevExpress, where MultiSelect lets several nodes be selected.
        /// </summary>
        public bool MultiSelect { get; set; }
        /// <summary>
        /// Only stored: this stub highlights the whole focused row, or only the focused column's
        /// cell under InvertSelection, unlike DevExpress, where this gives the focused cell its own
        /// appearance.
        /// </summary>
        public bool EnableAppearanceFocusedCell { get; set; } = true;
    }
    public class TreeListOptionsView
    {
        internal event EventHandler Changed;
        bool showRoot = true, showHorzLines = true, showVertLines = true, evenRow, autoWidth = true;
        void Set(ref bool f, bool v) { f = v; Changed?.Invoke(this, EventArgs.Empty); }
        /// <summary>
        /// Only stored: this stub shows no filter panel, unlike DevExpress, where this decides when
        /// the panel with the active filter appears.
        /// </summary>
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public bool ShowHorzLines { get => showHorzLines; set => Set(ref showHorzLines, value); }
        public bool ShowVertLines { get => showVertLines; set => Set(ref showVertLines, value); }
        /// <summary>
        /// Only stored: this stub draws no indicator column, unlike DevExpress, where ShowIndicator
        /// shows or hides the row indicator at the left of the rows.
        /// </summary>
        public bool ShowIndicator { get; set; } = true;
        public bool ShowRoot { get => showRoot; set => Set(ref showRoot, value); }
        public bool EnableAppearanceEvenRow { get => evenRow; set => Set(ref evenRow, value); }
        public bool AutoWidth { get => autoWidth; set => Set(ref autoWidth, value); }
    }

    public class TreeListAppearanceCollection
    {
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
    }

    public class NodeEventArgs : EventArgs
    {
        public NodeEventArgs(TreeListNode node) { Node = node; }
        public TreeListNode Node { get; }
    }
    public class FocusedNodeChangedEventArgs : NodeEventArgs
    {
        public FocusedNodeChangedEventArgs(TreeListNode oldNode, TreeListNode node) : base(node) { OldNode = oldNode; }
        public TreeListNode OldNode { get; }
    }
    public delegate void FocusedNodeChangedEventHandler(object sender, FocusedNodeChangedEventArgs e);
    public class NodeChangedEventArgs : NodeEventArgs
    {
        public NodeChangedEventArgs(TreeListNode node, NodeChangeTypeEnum type) : base(node) { ChangeType = type; }
        public NodeChangeTypeEnum ChangeType { get; }
    }
    public delegate void NodeChangedEventHandler(object sender, NodeChangedEventArgs e);
    public class CellValueChangedEventArgs : NodeEventArgs
    {
        public CellValueChangedEventArgs(TreeListNode node, TreeListColumn column, object value) : base(node) { Column = column; Value = value; }
        public TreeListColumn Column { get; }
        public object Value { get; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);
    public class ValidateNodeEventArgs : NodeEventArgs
    {
        public ValidateNodeEventArgs(TreeListNode node) : base(node) { }
        public bool Valid { get; set; } = true;
        public string ErrorText { get; set; } = "";
    }
    public delegate void ValidateNodeEventHandler(object sender, ValidateNodeEventArgs e);
    public class InvalidNodeExceptionEventArgs : NodeEventArgs
    {
        public InvalidNodeExceptionEventArgs(TreeListNode node, string errorText, Exception exception) : base(node) { ErrorText = errorText; Exception = exception; }
        public string ErrorText { get; set; }
        public Exception Exception { get; }
        public string WindowCaption { get; set; } = "Error";
        public ExceptionMode ExceptionMode { get; set; } = ExceptionMode.DisplayError;
    }
    public delegate void InvalidNodeExceptionEventHandler(object sender, InvalidNodeExceptionEventArgs e);
    public class ColumnChangedEventArgs : EventArgs
    {
        public ColumnChangedEventArgs(TreeListColumn column) { Column = column; }
        public TreeListColumn Column { get; }
    }
    public delegate void ColumnWidthChangedEventHandler(object sender, ColumnChangedEventArgs e);
    public class GetCustomNodeCellEditEventArgs : NodeEventArgs
    {
        public GetCustomNodeCellEditEventArgs(TreeListNode node, TreeListColumn column, RepositoryItem item) : base(node) { Column = column; RepositoryItem = item; }
        public TreeListColumn Column { get; }
        public RepositoryItem RepositoryItem { get; set; }
    }
    public delegate void GetCustomNodeCellEditEventHandler(object sender, GetCustomNodeCellEditEventArgs e);
    public class CustomDrawEventArgs : EventArgs
    {
        public CustomDrawEventArgs(Graphics graphics, Rectangle bounds, AppearanceObject appearance) { Graphics = graphics; Bounds = bounds; Appearance = appearance; }
        public Graphics Graphics { get; }
        public Rectangle Bounds { get; }
        public AppearanceObject Appearance { get; }
        public bool Handled { get; set; }
    }
    public class CustomDrawNodeCellEventArgs : CustomDrawEventArgs
    {
        public CustomDrawNodeCellEventArgs(Graphics g, Rectangle bounds, AppearanceObject a, TreeListNode node, TreeListColumn column, string text) : base(g, bounds, a) { Node = node; Column = column; CellText = text; }
        public TreeListNode Node { get; }
        public TreeListColumn Column { get; }
        public string CellText { get; set; }
    }
    public delegate void CustomDrawNodeCellEventHandler(object sender, CustomDrawNodeCellEventArgs e);
    public class CustomDrawColumnHeaderEventArgs : CustomDrawEventArgs
    {
        public CustomDrawColumnHeaderEventArgs(Graphics g, Rectangle bounds, AppearanceObject a, TreeListColumn column) : base(g, bounds, a) { Column = column; }
        public TreeListColumn Column { get; }
    }
    public delegate void CustomDrawColumnHeaderEventHandler(object sender, CustomDrawColumnHeaderEventArgs e);

    /// <summary>Tree of nodes with columns, shown on a Windows Forms TreeView under a drawn column header.</summary>
    public class TreeList : BaseControl
    {
        internal const int HeaderMargin = 3;
        readonly TreeView view = new TreeView { Dock = DockStyle.Fill, DrawMode = TreeViewDrawMode.OwnerDrawText, HideSelection = false, FullRowSelect = true, BorderStyle = System.Windows.Forms.BorderStyle.None };
        readonly HeaderPanel header;
        readonly RepositoryItemTextEdit defaultText = new RepositoryItemTextEdit();
        readonly RepositoryItemCheckEdit defaultCheck = new RepositoryItemCheckEdit();
        object dataSource;
        IList list;
        PropertyDescriptorCollection props;
        int nextId, lockCount;
        bool autoColumns;
        bool rebuildPending, syncingFocus;
        TreeListNode focusedNode;
        TreeListColumn focusedColumn;
        string filter = "";
        HashSet<TreeListNode> filterPass;
        // The open cell editor: a Windows Forms control, or a toggled check value not yet posted.
        Control editor;
        RepositoryItem editorItem;
        TreeListNode editNode;
        TreeListColumn editColumn;
        object pendingCheck;
        bool hasPendingCheck;
        TreeListNode modifiedNode;

        public TreeList()
        {
            Nodes = new TreeListNodes(this, null);
            Columns = new TreeListColumnCollection(this);
            header = new HeaderPanel(this) { Dock = DockStyle.Top };
            Controls.Add(view);
            Controls.Add(header);
            Appearance.Row.Changed += (s, e) => { if (Appearance.Row.Options.UseFont && Appearance.Row.Font != null) view.Font = Appearance.Row.Font; ResizeHeader(); };
            OptionsView.Changed += (s, e) => { view.ShowRootLines = OptionsView.ShowRoot; view.ShowLines = OptionsView.ShowRoot; Rebuild(); };
            view.DrawNode += DrawNode;
            view.AfterSelect += (s, e) => { if (!syncingFocus) SetFocusedNode(e.Node?.Tag as TreeListNode); };
            view.AfterExpand += (s, e) => { var n = e.Node.Tag as TreeListNode; if (n != null && !n.expanded) { n.expanded = true; RaiseNodeChanged(n, NodeChangeTypeEnum.Expanded); } };
            view.AfterCollapse += (s, e) => { var n = e.Node.Tag as TreeListNode; if (n != null && n.expanded) { n.expanded = false; RaiseNodeChanged(n, NodeChangeTypeEnum.Collapsed); } };
            view.MouseDown += ViewMouseDown;
            view.KeyDown += (s, e) => { OnKeyDown(e); if (!e.Handled && (e.KeyCode == Keys.F2 || e.KeyCode == Keys.Space) && FocusedNode != null) { ShowEditor(); e.Handled = true; } };
            view.KeyPress += (s, e) => OnKeyPress(e);
            view.KeyUp += (s, e) => OnKeyUp(e);
            view.DoubleClick += (s, e) => OnDoubleClick(e);
            view.Click += (s, e) => OnClick(e);
            view.Resize += (s, e) => { if (OptionsView.AutoWidth) { header.Invalidate(); view.Invalidate(); } };
            ResizeHeader();
        }

        public TreeListNodes Nodes { get; }
        public TreeListColumnCollection Columns { get; }
        public new TreeListAppearanceCollection Appearance { get; } = new TreeListAppearanceCollection();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
        public TreeListOptionsCustomization OptionsCustomization { get; } = new TreeListOptionsCustomization();
        public TreeListOptionsMenu OptionsMenu { get; } = new TreeListOptionsMenu();
        public TreeListOptionsFilter OptionsFilter { get; } = new TreeListOptionsFilter();
        public TreeListOptionsFind OptionsFind { get; } = new TreeListOptionsFind();
        public TreeListOptionsPrint OptionsPrint { get; } = new TreeListOptionsPrint();
        public TreeListOptionsSelection OptionsSelection { get; } = new TreeListOptionsSelection();
        public TreeListOptionsView OptionsView { get; } = new TreeListOptionsView();
        public string KeyFieldName { get => keyField; set { keyField = value ?? ""; if (list != null) LoadFromSource(); } }
        string keyField = "ID";
        public string ParentFieldName { get => parentField; set { parentField = value ?? ""; if (list != null) LoadFromSource(); } }
        string parentField = "ParentID";
        /// <summary>Parent value that marks a row as a top-level node.</summary>
        public object RootValue { get => rootValue; set { rootValue = value; if (list != null) LoadFromSource(); } }
        object rootValue = 0;
        public int ColumnPanelRowHeight { get => columnPanelRowHeight; set { columnPanelRowHeight = value; ResizeHeader(); } }
        int columnPanelRowHeight = -1;

        public event FocusedNodeChangedEventHandler FocusedNodeChanged;
        public event NodeChangedEventHandler NodeChanged;
        public event CellValueChangedEventHandler CellValueChanged;
        public event ValidateNodeEventHandler ValidateNode;
        public event InvalidNodeExceptionEventHandler InvalidNodeException;
        public event CancelEventHandler ShowingEditor;
        public event CustomDrawNodeCellEventHandler CustomDrawNodeCell;
        public event CustomDrawColumnHeaderEventHandler CustomDrawColumnHeader;
        public event GetCustomNodeCellEditEventHandler CustomNodeCellEdit;
        public event ColumnWidthChangedEventHandler ColumnWidthChanged;

        #region Data
        public object DataSource
        {
            get => dataSource;
            set
            {
                CloseEditor();
                if (list is IBindingList old) old.ListChanged -= SourceListChanged;
                dataSource = value;
                list = value is DataTable t ? t.DefaultView : value is IListSource ls ? ls.GetList() : value as IList;
                if (list is IBindingList bl) bl.ListChanged += SourceListChanged;
                props = list == null ? null : ListBindingHelper.GetListItemProperties(list);
                // The new rows replace the old before the columns change, as the columns re-read the rows' texts.
                LoadFromSource();
                // Columns made from an earlier source are made again from the new one; columns the caller made stay.
                if (list != null && (Columns.Count == 0 || autoColumns)) { PopulateColumns(); autoColumns = true; }
            }
        }
        void SourceListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted || e.ListChangedType == ListChangedType.PropertyDescriptorChanged)
                props = ListBindingHelper.GetListItemProperties(list);
            if (e.ListChangedType == ListChangedType.ItemChanged) { view.Invalidate(); return; }
            if (editor == null) RefreshDataSource();
        }
        internal PropertyDescriptor Property(string field) => props == null || string.IsNullOrEmpty(field) ? null : props.Find(field, true);

        /// <summary>Re-reads the data source, keeping which nodes are expanded and focused (by Id).</summary>
        public void RefreshDataSource()
        {
            if (list == null) { view.Invalidate(); return; }
            var expanded = new HashSet<int>(AllNodes().Where(n => n.expanded).Select(n => n.Id));
            int focused = focusedNode?.Id ?? -1;
            LoadFromSource();
            foreach (var n in AllNodes()) if (expanded.Contains(n.Id)) n.expanded = true;
            Rebuild();
            if (focused >= 0) SetFocusedNode(FindNodeByID(focused));
        }

        void LoadFromSource()
        {
            Nodes.ClearInternal();
            nextId = 0;
            if (list == null) { Rebuild(); return; }
            var key = Property(keyField);
            var parent = Property(parentField);
            var byKey = new Dictionary<string, TreeListNode>();
            var all = new List<KeyValuePair<TreeListNode, string>>();
            for (int i = 0; i < list.Count; i++)
            {
                var n = new TreeListNode(this, i) { record = list[i] };
                all.Add(new KeyValuePair<TreeListNode, string>(n, parent == null ? null : Convert.ToString(parent.GetValue(list[i]))));
                if (key != null) { var k = Convert.ToString(key.GetValue(list[i])); if (!byKey.ContainsKey(k)) byKey[k] = n; }
            }
            nextId = list.Count;
            string root = Convert.ToString(rootValue);
            foreach (var p in all)
            {
                TreeListNode owner;
                if (key == null || parent == null || p.Value == root || !byKey.TryGetValue(p.Value, out owner) || owner == p.Key) Nodes.AddInternal(p.Key);
                else owner.Nodes.AddInternal(p.Key);
            }
            if (focusedNode != null && focusedNode.TreeList == null) focusedNode = null;
            ApplyFilter(); // a filter set before the data applies to the rows that came
        }

        /// <summary>The data row (list item) behind a node, or its values when the node was appended.</summary>
        public object GetDataRecordByNode(TreeListNode node) => node?.record;
        TreeListNode FindNodeByID(int id) => AllNodes().FirstOrDefault(n => n.Id == id);
        internal IEnumerable<TreeListNode> AllNodes() => Nodes.SelectMany(n => n.Self());

        /// <summary>Makes one column per field of the data source (the key and parent fields excepted).</summary>
        public void PopulateColumns()
        {
            autoColumns = false;
            Columns.Clear();
            if (props == null) return;
            foreach (PropertyDescriptor p in props)
            {
                if (string.Equals(p.Name, keyField, StringComparison.OrdinalIgnoreCase) || string.Equals(p.Name, parentField, StringComparison.OrdinalIgnoreCase)) continue;
                Columns.Add(new TreeListColumn { FieldName = p.Name, Caption = p.DisplayName, Name = "col" + p.Name, Visible = true });
            }
        }

        public void BeginUnboundLoad() => BeginUpdate();
        public void EndUnboundLoad() => EndUpdate();
        public void BeginUpdate() { lockCount++; view.BeginUpdate(); }
        public void EndUpdate()
        {
            if (lockCount == 0) return;
            view.EndUpdate();
            if (--lockCount == 0 && rebuildPending) Rebuild();
        }

        /// <summary>Adds a node whose cells are the values of nodeData (an array, one value per column, or one value for
        /// the first column) under the node with Id parentNodeId (-1: top level). Ids count up from 0 in the order of adding.</summary>
        public TreeListNode AppendNode(object nodeData, int parentNodeId) => AppendNode(nodeData, parentNodeId < 0 ? null : FindNodeByID(parentNodeId));
        /// <summary>
        /// The three image indexes are ignored in this stub, which draws no node images, unlike
        /// DevExpress, where they set the node's image, selected image and state image.
        /// </summary>
        public TreeListNode AppendNode(object nodeData, int parentNodeId, int imageIndex, int selectImageIndex, int stateImageIndex) => AppendNode(nodeData, parentNodeId);
        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode, object tag) { var n = AppendNode(nodeData, parentNode); n.Tag = tag; return n; }
        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode)
        {
            var n = new TreeListNode(this, nextId++);
            n.values = nodeData as object[] ?? (nodeData is IEnumerable e && !(nodeData is string) ? e.Cast<object>().ToArray() : new[] { nodeData });
            (parentNode?.Nodes ?? Nodes).AddInternal(n);
            RaiseNodeChanged(n, NodeChangeTypeEnum.Add);
            Rebuild();
            return n;
        }
        public void ClearNodes()
        {
            CloseEditor();
            Nodes.ClearInternal();
            nextId = 0;
            focusedNode = null;
            Rebuild();
        }
        #endregion

        #region Filter
        /// <summary>Filter in the form [Field] = 'value' AND [Field] &lt;&gt; 'value' ...: only nodes whose values pass it show.</summary>
        public string ActiveFilterString
        {
            get => filter;
            set { filter = value ?? ""; ApplyFilter(); }
        }
        public bool ActiveFilterEnabled { get => filterEnabled; set { filterEnabled = value; ApplyFilter(); } }
        bool filterEnabled = true;
        void ApplyFilter()
        {
            filterPass = null;
            if (filterEnabled && filter.Trim().Length > 0)
            {
                // The filter is evaluated by a DataTable holding every node's field values as text.
                var table = new DataTable();
                var fields = new List<string>();
                foreach (System.Text.RegularExpressions.Match m in System.Text.RegularExpressions.Regex.Matches(filter, @"\[([^\]]+)\]"))
                    if (!fields.Contains(m.Groups[1].Value)) { fields.Add(m.Groups[1].Value); table.Columns.Add(m.Groups[1].Value, typeof(string)); }
                var nodes = AllNodes().ToList();
                table.Columns.Add("__node", typeof(int));
                for (int i = 0; i < nodes.Count; i++)
                {
                    var row = table.NewRow();
                    foreach (var f in fields) { var v = nodes[i][f]; row[f] = v == null || v is DBNull ? "" : Convert.ToString(v); }
                    row["__node"] = i;
                    table.Rows.Add(row);
                }
                filterPass = new HashSet<TreeListNode>(table.Select(filter).Select(r => nodes[(int)r["__node"]]));
            }
            Rebuild();
        }
        internal bool PassesFilter(TreeListNode n) => filterPass == null || filterPass.Contains(n) || n.Nodes.Any(PassesFilterDeep);
        bool PassesFilterDeep(TreeListNode n) => PassesFilter(n);
        #endregion

        #region View
        /// <summary>Shows the model nodes on the TreeView.</summary>
        internal void Rebuild()
        {
            if (lockCount > 0) { rebuildPending = true; return; }
            rebuildPending = false;
            CloseEditor();
            syncingFocus = true;
            try
            {
                view.BeginUpdate();
                view.Nodes.Clear();
                AddViewNodes(view.Nodes, Nodes);
                view.EndUpdate();
                if (focusedNode != null && focusedNode.viewNode != null) view.SelectedNode = focusedNode.viewNode;
            }
            finally { syncingFocus = false; }
            if (focusedNode != null && focusedNode.viewNode == null) SetFocusedNode(null);
            else if (focusedNode == null && view.Nodes.Count > 0) SetFocusedNode((TreeListNode)view.Nodes[0].Tag);
            header.Invalidate();
        }
        void AddViewNodes(TreeNodeCollection target, TreeListNodes source)
        {
            foreach (var n in source)
            {
                n.viewNode = null;
                if (!n.visible || !PassesFilter(n)) continue;
                var tn = new TreeNode(GetDisplayText(n, VisibleColumns.FirstOrDefault())) { Tag = n };
                n.viewNode = tn;
                target.Add(tn);
                AddViewNodes(tn.Nodes, n.Nodes);
                if (n.expanded) tn.Expand();
            }
        }
        internal void ShowNodeExpanded(TreeListNode n)
        {
            if (n.viewNode == null) return;
            if (n.expanded) n.viewNode.Expand(); else n.viewNode.Collapse();
        }
        internal void RefreshNode(TreeListNode n)
        {
            if (n.viewNode != null) { n.viewNode.Text = GetDisplayText(n, VisibleColumns.FirstOrDefault()); view.Invalidate(); }
        }
        public void ExpandAll() { foreach (var n in AllNodes()) n.expanded = true; Rebuild(); }
        public void CollapseAll() { foreach (var n in AllNodes()) n.expanded = false; Rebuild(); }

        public List<TreeListColumn> VisibleColumns => Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ThenBy(c => c.AbsoluteIndex).ToList();

        /// <summary>Left edge and width of each visible column; with AutoWidth the columns share the view's width.</summary>
        internal List<KeyValuePair<TreeListColumn, Rectangle>> ColumnBounds(int top, int height)
        {
            var cols = VisibleColumns;
            var result = new List<KeyValuePair<TreeListColumn, Rectangle>>();
            int total = cols.Sum(c => c.Width), avail = view.ClientSize.Width, x = 0;
            int fixedW = cols.Where(c => c.OptionsColumn.FixedWidth).Sum(c => c.Width);
            int flexW = total - fixedW;
            for (int i = 0; i < cols.Count; i++)
            {
                int w = cols[i].Width;
                if (OptionsView.AutoWidth && flexW > 0 && !cols[i].OptionsColumn.FixedWidth) w = Math.Max(cols[i].MinWidth, (int)((long)w * Math.Max(0, avail - fixedW) / flexW));
                if (OptionsView.AutoWidth && i == cols.Count - 1) w = Math.Max(w, avail - x);
                cols[i].visibleWidth = w;
                result.Add(new KeyValuePair<TreeListColumn, Rectangle>(cols[i], new Rectangle(x, top, w, height)));
                x += w;
            }
            return result;
        }

        internal string GetDisplayText(TreeListNode n, TreeListColumn c)
        {
            if (n == null || c == null) return "";
            var v = n.GetValue(c);
            if (v is bool) return "";
            return GetCellEdit(n, c, false).GetDisplayText(v);
        }

        void DrawNode(object sender, DrawTreeNodeEventArgs e)
        {
            var n = e.Node.Tag as TreeListNode;
            if (n == null || e.Bounds.IsEmpty) return;
            var g = e.Graphics;
            bool selected = e.Node == view.SelectedNode && (view.Focused || !view.HideSelection || ContainsFocus);
            int rowIndex = RowIndex(e.Node);
            var rowRect = new Rectangle(0, e.Bounds.Y, Math.Max(view.ClientSize.Width, e.Bounds.Right), e.Bounds.Height);
            Color back = view.BackColor;
            if (OptionsView.EnableAppearanceEvenRow && rowIndex % 2 == 1) back = Appearance.EvenRow.Options.UseBackColor ? Appearance.EvenRow.BackColor : Color.FromArgb(240, 244, 250);
            using (var b = new SolidBrush(back)) g.FillRectangle(b, new Rectangle(e.Bounds.X, rowRect.Y, rowRect.Width - e.Bounds.X, rowRect.Height));
            var font = Appearance.Row.Options.UseFont && Appearance.Row.Font != null ? Appearance.Row.Font : view.Font;
            foreach (var cb in ColumnBounds(rowRect.Y, rowRect.Height))
            {
                var cell = cb.Value;
                if (cb.Key == VisibleColumns[0]) cell = Rectangle.FromLTRB(Math.Min(e.Bounds.X, cell.Right), cell.Y, cell.Right, cell.Bottom);
                if (cell.Width <= 0) continue;
                var app = new AppearanceObject();
                var item = GetCellEdit(n, cb.Key, true);
                var v = n.GetValue(cb.Key);
                var args = new CustomDrawNodeCellEventArgs(g, cell, app, n, cb.Key, item is RepositoryItemCheckEdit ? "" : item.GetDisplayText(v));
                CustomDrawNodeCell?.Invoke(this, args);
                if (args.Handled) continue;
                bool cellSelected = selected && (!OptionsSelection.InvertSelection || cb.Key == focusedColumn);
                Color cellBack = cellSelected ? SystemColors.Highlight : app.Options.UseBackColor ? app.BackColor : Color.Empty;
                if (!cellBack.IsEmpty) using (var b = new SolidBrush(cellBack)) g.FillRectangle(b, cell);
                if (item is RepositoryItemCheckEdit ri)
                    ControlPaint.DrawCheckBox(g, new Rectangle(cell.X + (cell.Width - 13) / 2, cell.Y + (cell.Height - 13) / 2, 13, 13), ri.IsChecked(v) ? ButtonState.Checked | ButtonState.Flat : ButtonState.Flat);
                else
                {
                    var buttons = CellButtons(item, cb.Key, cell);
                    foreach (var bt in buttons)
                    {
                        ControlPaint.DrawButton(g, bt.Value, ButtonState.Normal);
                        TextRenderer.DrawText(g, bt.Key.DisplayText, view.Font, bt.Value, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                    }
                    if (buttons.Count > 0) cell = Rectangle.FromLTRB(cell.Left, cell.Top, buttons[buttons.Count - 1].Value.Left, cell.Bottom);
                    var fore = cellSelected ? SystemColors.HighlightText : app.Options.UseForeColor ? app.ForeColor : (Appearance.Row.Options.UseForeColor ? Appearance.Row.ForeColor : view.ForeColor);
                    using (var fmt = cb.Key.AppearanceCell.TextOptions.ToStringFormat())
                    using (var b = new SolidBrush(fore))
                        g.DrawString(args.CellText ?? "", app.Options.UseFont && app.Font != null ? app.Font : font, b, new RectangleF(cell.X + 2, cell.Y, cell.Width - 4, cell.Height), fmt);
                }
                if (OptionsView.ShowVertLines) g.DrawLine(SystemPens.ControlLight, cell.Right - 1, cell.Y, cell.Right - 1, cell.Bottom - 1);
            }
            if (OptionsView.ShowHorzLines) g.DrawLine(SystemPens.ControlLight, e.Bounds.X, rowRect.Bottom - 1, rowRect.Right, rowRect.Bottom - 1);
        }
        /// <summary>Buttons drawn in a cell whose editor is a button edit shown with ShowButtonMode.ShowAlways, right to left.</summary>
        static List<KeyValuePair<DevExpress.XtraEditors.Controls.EditorButton, Rectangle>> CellButtons(RepositoryItem item, TreeListColumn c, Rectangle cell)
        {
            var result = new List<KeyValuePair<DevExpress.XtraEditors.Controls.EditorButton, Rectangle>>();
            if (!(item is RepositoryItemButtonEdit be) || item is RepositoryItemComboBox || item is RepositoryItemSpinEdit || c.ShowButtonMode != ShowButtonModeEnum.ShowAlways) return result;
            int right = cell.Right - 1;
            foreach (var b in be.Buttons.Where(x => x.Visible).Reverse())
            {
                var r = new Rectangle(right - 18, cell.Y + 1, 18, cell.Height - 2);
                if (r.Left <= cell.Left) break;
                result.Add(new KeyValuePair<DevExpress.XtraEditors.Controls.EditorButton, Rectangle>(b, r));
                right = r.Left;
            }
            return result;
        }
        int RowIndex(TreeNode tn)
        {
            int i = 0;
            for (var t = view.Nodes.Count > 0 ? view.Nodes[0] : null; t != null && t != tn; t = t.NextVisibleNode) i++;
            return i;
        }
        void ResizeHeader()
        {
            int h = columnPanelRowHeight > 0 ? columnPanelRowHeight : (Appearance.HeaderPanel.Font ?? Font).Height + 2 * HeaderMargin + 2;
            header.Height = h;
            header.Invalidate();
        }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); view.Font = Appearance.Row.Options.UseFont && Appearance.Row.Font != null ? Appearance.Row.Font : Font; ResizeHeader(); }
        protected override Size DefaultSize => new Size(200, 200);

        /// <summary>Sets every column to the width of its widest header or cell text.</summary>
        public void BestFitColumns()
        {
            using (var g = CreateGraphics())
            {
                foreach (var c in Columns)
                {
                    if (c.OptionsColumn.FixedWidth) continue;
                    float w = g.MeasureString(c.Caption ?? "", header.Font).Width + 2 * HeaderMargin + 8;
                    foreach (var n in AllNodes()) w = Math.Max(w, g.MeasureString(GetDisplayText(n, c), view.Font).Width + 8 + (c == VisibleColumns.FirstOrDefault() ? (n.Level + 1) * view.Indent : 0));
                    c.Width = (int)Math.Ceiling(w);
                }
            }
            view.Invalidate();
        }

        internal void RaiseColumnWidthChanged(TreeListColumn c)
        {
            ColumnWidthChanged?.Invoke(this, new ColumnChangedEventArgs(c));
            view.Invalidate();
            header.Invalidate();
        }
        internal void ColumnsChanged()
        {
            if (focusedColumn != null && !Columns.Contains(focusedColumn)) focusedColumn = null;
            header.Invalidate();
            foreach (var n in AllNodes()) if (n.viewNode != null) n.viewNode.Text = GetDisplayText(n, VisibleColumns.FirstOrDefault());
            view.Invalidate();
        }
        internal void RaiseNodeChanged(TreeListNode n, NodeChangeTypeEnum t) => NodeChanged?.Invoke(this, new NodeChangedEventArgs(n, t));
        #endregion

        #region Focus and editing
        public TreeListNode FocusedNode { get => focusedNode; set => SetFocusedNode(value); }
        public TreeListColumn FocusedColumn
        {
            get => focusedColumn ?? VisibleColumns.FirstOrDefault();
            set { CloseEditor(); focusedColumn = value; view.Invalidate(); }
        }
        public void SetFocusedNode(TreeListNode node)
        {
            if (node == focusedNode) { SelectViewNode(node); return; }
            PostEditor();
            CloseEditor();
            if (!CheckNodeValid()) { SelectViewNode(focusedNode); return; }
            var old = focusedNode;
            focusedNode = node;
            if (node != null) for (var p = node.ParentNode; p != null; p = p.ParentNode) if (!p.expanded) { p.expanded = true; ShowNodeExpanded(p); }
            SelectViewNode(node);
            FocusedNodeChanged?.Invoke(this, new FocusedNodeChangedEventArgs(old, node));
        }
        void SelectViewNode(TreeListNode node)
        {
            syncingFocus = true;
            try { view.SelectedNode = node?.viewNode; } finally { syncingFocus = false; }
        }
        /// <summary>Runs ValidateNode for a node whose cells changed; an invalid node keeps the focus.</summary>
        bool CheckNodeValid()
        {
            var n = modifiedNode;
            if (n == null) return true;
            var e = new ValidateNodeEventArgs(n);
            ValidateNode?.Invoke(this, e);
            if (e.Valid) { modifiedNode = null; return true; }
            var ie = new InvalidNodeExceptionEventArgs(n, e.ErrorText, null);
            InvalidNodeException?.Invoke(this, ie);
            if (ie.ExceptionMode == ExceptionMode.DisplayError) MessageBox.Show(this, ie.ErrorText, ie.WindowCaption, MessageBoxButtons.OK, MessageBoxIcon.Error);
            else if (ie.ExceptionMode == ExceptionMode.ThrowException) throw new InvalidOperationException(ie.ErrorText);
            if (ie.ExceptionMode == ExceptionMode.Ignore) { modifiedNode = null; return true; }
            return false;
        }

        /// <summary>The repository item that edits a cell: the CustomNodeCellEdit choice, else the column's, else one by value type.</summary>
        internal RepositoryItem GetCellEdit(TreeListNode n, TreeListColumn c, bool raise)
        {
            RepositoryItem item = c.ColumnEdit ?? (n.GetValue(c) is bool ? (RepositoryItem)defaultCheck : defaultText);
            if (raise && CustomNodeCellEdit != null)
            {
                var e = new GetCustomNodeCellEditEventArgs(n, c, item);
                CustomNodeCellEdit(this, e);
                item = e.RepositoryItem ?? item;
            }
            return item;
        }

        void ViewMouseDown(object sender, MouseEventArgs e)
        {
            OnMouseDown(e);
            var tn = view.GetNodeAt(e.Location);
            if (tn == null || e.Button != MouseButtons.Left) return;
            var n = (TreeListNode)tn.Tag;
            var hit = ColumnBounds(tn.Bounds.Y, tn.Bounds.Height).FirstOrDefault(cb => e.X >= cb.Value.Left && e.X < cb.Value.Right);
            if (hit.Key != null && hit.Key == VisibleColumns[0] && e.X < tn.Bounds.X) return;
            if (hit.Key != null) { CloseEditor(); focusedColumn = hit.Key; }
            SetFocusedNode(n);
            if (focusedNode != n || hit.Key == null) return;
            var item = GetCellEdit(n, hit.Key, true);
            var button = CellButtons(item, hit.Key, hit.Value).FirstOrDefault(b => b.Value.Contains(e.Location));
            if (button.Key != null) { if (button.Key.Enabled) ((RepositoryItemButtonEdit)item).RaiseButtonClick(this, button.Key); return; }
            if (focusedNode == n && hit.Key != null) ShowEditor();
        }

        /// <summary>Opens the editor of the focused cell (a check cell toggles at once).</summary>
        public void ShowEditor()
        {
            var n = focusedNode;
            var c = FocusedColumn;
            if (n == null || c == null || editor != null || !OptionsBehavior.Editable || !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly) return;
            var ce = new CancelEventArgs();
            ShowingEditor?.Invoke(this, ce);
            if (ce.Cancel) return;
            var item = GetCellEdit(n, c, true);
            if (item.ReadOnly) return;
            editNode = n; editColumn = c; editorItem = item;
            if (item is RepositoryItemCheckEdit check)
            {
                var newValue = check.IsChecked(n.GetValue(c)) ? check.ValueUnchecked : check.ValueChecked;
                if (n.GetValue(c) is bool) newValue = Convert.ToBoolean(newValue);
                pendingCheck = newValue; hasPendingCheck = true;
                item.RaiseEditValueChanged(this);
                PostEditor();
                CloseEditor();
                return;
            }
            var ctl = item.CreateEditor();
            if (ctl == null) { editNode = null; editColumn = null; editorItem = null; return; }
            var cell = ColumnBounds(n.viewNode.Bounds.Y, n.viewNode.Bounds.Height).First(cb => cb.Key == c).Value;
            if (c == VisibleColumns[0]) cell = Rectangle.FromLTRB(n.viewNode.Bounds.X, cell.Y, cell.Right, cell.Bottom);
            item.SetInplaceValue(ctl, n.GetValue(c));
            ctl.Font = view.Font;
            ctl.Bounds = new Rectangle(cell.X, cell.Y, cell.Width, Math.Max(cell.Height, ctl.PreferredSize.Height));
            editor = ctl;
            view.Controls.Add(ctl);
            ctl.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Enter) { PostEditor(); CloseEditor(); view.Focus(); e.Handled = true; }
                else if (e.KeyCode == Keys.Escape) { CloseEditor(); view.Focus(); e.Handled = true; }
            };
            ctl.Leave += (s, e) => { if (editor == ctl) { PostEditor(); CloseEditor(); } };
            ctl.Focus();
        }

        /// <summary>Writes the open editor's value into its cell (CellValueChanged follows a change).</summary>
        public void PostEditor()
        {
            if (editNode == null || (editor == null && !hasPendingCheck)) return;
            var value = hasPendingCheck ? pendingCheck : editorItem.GetInplaceValue(editor);
            hasPendingCheck = false;
            var old = editNode.GetValue(editColumn);
            if (Equals(old, value) || (old != null && value != null && Convert.ToString(old) == Convert.ToString(value) && !(old is bool))) return;
            editNode.SetValue(editColumn, value);
            modifiedNode = editNode;
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(editNode, editColumn, editNode.GetValue(editColumn)));
        }
        internal void CloseEditor()
        {
            hasPendingCheck = false;
            var ctl = editor;
            bool had = ctl != null || editNode != null;
            editor = null; editNode = null; editColumn = null; editorItem = null;
            if (ctl != null)
            {
                // The editor may be closed from one of its own event handlers: it is disposed once that has returned.
                view.Controls.Remove(ctl);
                if (IsHandleCreated) BeginInvoke((Action)ctl.Dispose); else ctl.Dispose();
            }
            if (had) view.Invalidate();
        }
        #endregion

        /// <summary>The drawn column header: captions, resizing by dragging a right edge, sorting by a click.</summary>
        sealed class HeaderPanel : Control
        {
            readonly TreeList owner;
            TreeListColumn resizing;
            int resizeStartX, resizeStartWidth;
            public HeaderPanel(TreeList owner)
            {
                this.owner = owner;
                SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
            }
            protected override void OnPaint(PaintEventArgs e)
            {
                var g = e.Graphics;
                g.FillRectangle(SystemBrushes.Control, ClientRectangle);
                var font = owner.Appearance.HeaderPanel.Font ?? Font;
                foreach (var cb in owner.ColumnBounds(0, Height))
                {
                    var app = new AppearanceObject();
                    var args = new CustomDrawColumnHeaderEventArgs(g, cb.Value, app, cb.Key);
                    owner.CustomDrawColumnHeader?.Invoke(owner, args);
                    if (args.Handled) continue;
                    ControlPaint.DrawBorder3D(g, cb.Value, Border3DStyle.RaisedInner);
                    var text = new Rectangle(cb.Value.X + HeaderMargin, cb.Value.Y + HeaderMargin, cb.Value.Width - 2 * HeaderMargin, cb.Value.Height - 2 * HeaderMargin);
                    using (var fmt = cb.Key.AppearanceHeader.TextOptions.ToStringFormat())
                    using (var b = new SolidBrush(app.Options.UseForeColor ? app.ForeColor : ForeColor))
                    {
                        if (!cb.Key.AppearanceHeader.Options.UseTextOptions) fmt.Alignment = StringAlignment.Center;
                        g.DrawString(cb.Key.Caption ?? "", font, b, text, fmt);
                    }
                    if (cb.Key.SortOrder != DevExpress.Data.ColumnSortOrder.None)
                    {
                        int x = cb.Value.Right - 10, y = cb.Value.Y + cb.Value.Height / 2;
                        var pts = cb.Key.SortOrder == DevExpress.Data.ColumnSortOrder.Ascending
                            ? new[] { new Point(x - 4, y + 2), new Point(x + 4, y + 2), new Point(x, y - 2) }
                            : new[] { new Point(x - 4, y - 2), new Point(x + 4, y - 2), new Point(x, y + 2) };
                        g.FillPolygon(SystemBrushes.ControlDark, pts);
                    }
                }
            }
            TreeListColumn EdgeAt(int x) => owner.ColumnBounds(0, Height).Where(cb => Math.Abs(cb.Value.Right - x) <= 3).Select(cb => cb.Key).FirstOrDefault();
            bool CanResize(TreeListColumn c) => c != null && owner.OptionsCustomization.AllowColumnResizing && c.OptionsColumn.AllowSize && !c.OptionsColumn.FixedWidth;
            protected override void OnMouseDown(MouseEventArgs e)
            {
                base.OnMouseDown(e);
                var c = EdgeAt(e.X);
                if (CanResize(c)) { resizing = c; resizeStartX = e.X; resizeStartWidth = c.VisibleWidth; }
            }
            protected override void OnMouseMove(MouseEventArgs e)
            {
                base.OnMouseMove(e);
                if (resizing != null) { resizing.Width = Math.Max(resizing.MinWidth, resizeStartWidth + e.X - resizeStartX); owner.view.Invalidate(); Invalidate(); }
                else Cursor = CanResize(EdgeAt(e.X)) ? Cursors.VSplit : Cursors.Default;
            }
            protected override void OnMouseUp(MouseEventArgs e)
            {
                base.OnMouseUp(e);
                if (resizing != null) { var c = resizing; resizing = null; if (c.Width != resizeStartWidth) owner.RaiseColumnWidthChanged(c); return; }
                var hit = owner.ColumnBounds(0, Height).FirstOrDefault(cb => cb.Value.Contains(e.Location)).Key;
                if (hit == null || e.Button != MouseButtons.Left || !owner.OptionsCustomization.AllowSort || !hit.OptionsColumn.AllowSort) return;
                var order = hit.SortOrder == DevExpress.Data.ColumnSortOrder.Ascending ? DevExpress.Data.ColumnSortOrder.Descending : DevExpress.Data.ColumnSortOrder.Ascending;
                foreach (var c in owner.Columns) c.sortOrder = DevExpress.Data.ColumnSortOrder.None;
                hit.SortOrder = order;
            }
        }

        /// <summary>Orders every level of nodes by the sorted column's values.</summary>
        internal void ApplySort()
        {
            var col = Columns.FirstOrDefault(c => c.SortOrder != DevExpress.Data.ColumnSortOrder.None);
            if (col == null) return;
            Comparison<TreeListNode> cmp = (a, b) =>
            {
                var x = a.GetValue(col); var y = b.GetValue(col);
                int r = x is IComparable cx && y != null && x.GetType() == y.GetType() ? cx.CompareTo(y) : string.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.CurrentCulture);
                return col.SortOrder == DevExpress.Data.ColumnSortOrder.Descending ? -r : r;
            };
            Nodes.SortDeep(cmp);
            Rebuild();
        }
    }
}

namespace DevExpress.XtraTreeList.Columns
{
    public class TreeListOptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool ReadOnly { get; set; }
    }
    public class TreeListOptionsColumnFilter { public bool AllowFilter { get; set; } = true; }

    public class TreeListColumn : Component
    {
        internal TreeList owner;
        internal int visibleWidth;
        internal DevExpress.Data.ColumnSortOrder sortOrder;
        string caption, fieldName = "";
        int width = 75, visibleIndex = -1;
        bool visible = true;
        RepositoryItem columnEdit;
        public TreeList TreeList => owner;
        public string Name { get; set; } = "";
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; owner?.ColumnsChanged(); } }
        /// <summary>Header text; the field name when none was set.</summary>
        public string Caption { get => caption ?? fieldName; set { if (caption == value) return; caption = value; owner?.ColumnsChanged(); } }
        public int Width { get => width; set { width = Math.Max(MinWidth, value); owner?.ColumnsChanged(); } }
        public int MinWidth { get; set; } = 20;
        public int VisibleWidth => owner != null && visibleWidth > 0 ? visibleWidth : width;
        /// <summary>Showing a column puts it last among the shown ones; hiding sets VisibleIndex to -1.</summary>
        public bool Visible
        {
            get => visible;
            set
            {
                if (visible == value) return;
                visible = value;
                visibleIndex = -1;
                if (value) PlaceLast();
                owner?.ColumnsChanged();
            }
        }
        /// <summary>A shown column without a place goes after the other shown columns.</summary>
        internal void PlaceLast()
        {
            if (visible && visibleIndex < 0 && owner != null)
                visibleIndex = owner.Columns.Where(c => c != this && c.Visible).Select(c => c.VisibleIndex).DefaultIfEmpty(-1).Max() + 1;
        }
        public int VisibleIndex
        {
            get => visibleIndex;
            set { visibleIndex = value; visible = value >= 0; owner?.ColumnsChanged(); }
        }
        public int AbsoluteIndex => owner == null ? -1 : owner.Columns.IndexOf(this);
        public RepositoryItem ColumnEdit { get => columnEdit; set { columnEdit = value; owner?.ColumnsChanged(); } }
        public ShowButtonModeEnum ShowButtonMode { get; set; }
        public TreeListOptionsColumn OptionsColumn { get; } = new TreeListOptionsColumn();
        public TreeListOptionsColumnFilter OptionsFilter { get; } = new TreeListOptionsColumnFilter();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        /// <summary>
        /// This stub orders the nodes only once, when the order is set; LoadFromSource,
        /// RefreshDataSource and AppendNode do not sort again, unlike DevExpress, where a sorted
        /// column keeps later nodes in order.
        /// </summary>
        public DevExpress.Data.ColumnSortOrder SortOrder { get => sortOrder; set { sortOrder = value; owner?.ApplySort(); } }
        public object Tag { get; set; }
        public override string ToString() => Caption;
    }

    public class TreeListColumnCollection : System.Collections.ObjectModel.Collection<TreeListColumn>
    {
        public TreeListColumnCollection(TreeList owner) { TreeList = owner; }
        /// <summary>The tree list that owns these columns.</summary>
        public TreeList TreeList { get; }
        public TreeListColumn this[string fieldName] => this.FirstOrDefault(c => c.FieldName == fieldName) ?? this.FirstOrDefault(c => c.Name == fieldName);
        public TreeListColumn ColumnByFieldName(string fieldName) => this.FirstOrDefault(c => c.FieldName == fieldName);
        public void AddRange(TreeListColumn[] columns) { foreach (var c in columns) Add(c); }
        protected override void InsertItem(int index, TreeListColumn item)
        {
            base.InsertItem(index, item);
            item.owner = TreeList;
            item.PlaceLast();
            TreeList.ColumnsChanged();
        }
        protected override void RemoveItem(int index) { this[index].owner = null; base.RemoveItem(index); TreeList.ColumnsChanged(); }
        protected override void ClearItems() { foreach (var c in this) c.owner = null; base.ClearItems(); TreeList.ColumnsChanged(); }
    }

}

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>A node: its cell values (from its data row or appended values), child nodes and view state.</summary>
    public class TreeListNode
    {
        internal object record;
        internal object[] values;
        internal bool expanded, visible = true;
        internal TreeNode viewNode;
        TreeList owner;
        object tag;
        internal TreeListNode(TreeList owner, int id)
        {
            this.owner = owner;
            Id = id;
            Nodes = new TreeListNodes(owner, this);
        }
        public int Id { get; }
        public TreeList TreeList => owner;
        public TreeListNodes Nodes { get; }
        public TreeListNode ParentNode { get; internal set; }
        public int Level => ParentNode == null ? 0 : ParentNode.Level + 1;
        public bool HasChildren => Nodes.Count > 0;
        public object Tag { get => tag; set { tag = value; owner?.RaiseNodeChanged(this, NodeChangeTypeEnum.Tag); } }
        public bool Expanded
        {
            get => expanded;
            set
            {
                if (expanded == value) return;
                expanded = value;
                owner?.ShowNodeExpanded(this);
                owner?.RaiseNodeChanged(this, value ? NodeChangeTypeEnum.Expanded : NodeChangeTypeEnum.Collapsed);
            }
        }
        public bool Visible { get => visible; set { if (visible == value) return; visible = value; owner?.Rebuild(); } }

        /// <summary>Cell value by column, column index or field name.</summary>
        public object this[object columnOrField]
        {
            get => GetValue(columnOrField);
            set => SetValue(columnOrField, value);
        }
        public object GetValue(object columnOrField)
        {
            var col = Resolve(columnOrField, out string field);
            if (record != null)
            {
                var p = owner?.Property(col?.FieldName ?? field);
                return p?.GetValue(record);
            }
            if (values == null) return null;
            int i = col != null ? col.AbsoluteIndex : -1;
            return i >= 0 && i < values.Length ? values[i] : null;
        }
        public void SetValue(object columnOrField, object value)
        {
            var col = Resolve(columnOrField, out string field);
            if (record != null)
            {
                var p = owner?.Property(col?.FieldName ?? field);
                if (p == null) return;
                var target = Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
                object v = value;
                if (value != null && !(value is DBNull) && target != typeof(object) && !target.IsInstanceOfType(value))
                    v = target.IsEnum ? Enum.Parse(target, Convert.ToString(value)) : Convert.ChangeType(value, target);
                if (value == null && record is System.Data.DataRowView) v = DBNull.Value;
                p.SetValue(record, v);
            }
            else
            {
                int i = col != null ? col.AbsoluteIndex : -1;
                if (i < 0) return;
                if (values == null || values.Length <= i) Array.Resize(ref values, i + 1);
                values[i] = value;
            }
            owner?.RefreshNode(this);
        }
        TreeListColumn Resolve(object key, out string field)
        {
            field = null;
            if (key is TreeListColumn c) return c;
            if (key is string s) { field = s; return owner?.Columns.ColumnByFieldName(s); }
            if (key is IConvertible && owner != null)
            {
                int i = Convert.ToInt32(key);
                return i >= 0 && i < owner.Columns.Count ? owner.Columns[i] : null;
            }
            return null;
        }
        internal IEnumerable<TreeListNode> Self() => new[] { this }.Concat(Nodes.SelectMany(n => n.Self()));
        internal void Detach() { owner = null; foreach (var n in Nodes) n.Detach(); }
    }

    public class TreeListNodes : IEnumerable<TreeListNode>
    {
        readonly List<TreeListNode> items = new List<TreeListNode>();
        readonly TreeList owner;
        readonly TreeListNode parent;
        internal TreeListNodes(TreeList owner, TreeListNode parent) { this.owner = owner; this.parent = parent; }
        public int Count => items.Count;
        public TreeListNode this[int index] => items[index];
        public int IndexOf(TreeListNode node) => items.IndexOf(node);
        internal void AddInternal(TreeListNode n) { n.ParentNode = parent; items.Add(n); }
        internal void ClearInternal() { foreach (var n in items) n.Detach(); items.Clear(); }
        internal void SortDeep(Comparison<TreeListNode> cmp)
        {
            // A stable sort keeps equal values in their original order.
            var order = items.Select((n, i) => new KeyValuePair<TreeListNode, int>(n, i)).ToList();
            order.Sort((a, b) => { int r = cmp(a.Key, b.Key); return r != 0 ? r : a.Value.CompareTo(b.Value); });
            items.Clear(); items.AddRange(order.Select(x => x.Key));
            foreach (var n in items) n.Nodes.SortDeep(cmp);
        }
        public IEnumerator<TreeListNode> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }
}

namespace DevExpress.Skins
{
    public class SkinPaddingEdges
    {
        public SkinPaddingEdges(int left, int top, int right, int bottom) { Left = left; Top = top; Right = right; Bottom = bottom; }
        public int Left { get; }
        public int Top { get; }
        public int Right { get; }
        public int Bottom { get; }
    }
    public class SkinElement
    {
        public SkinElement(string name, SkinPaddingEdges margins) { Name = name; ContentMargins = margins; }
        public string Name { get; }
        public SkinPaddingEdges ContentMargins { get; }
    }
    /// <summary>Sizes of the parts the stand-in controls draw, by element name.</summary>
    public class Skin
    {
        readonly Dictionary<string, SkinElement> elements = new Dictionary<string, SkinElement>();
        internal Skin Add(SkinElement e) { elements[e.Name] = e; return this; }
        public SkinElement this[string name] { get { SkinElement e; return elements.TryGetValue(name, out e) ? e : new SkinElement(name, new SkinPaddingEdges(0, 0, 0, 0)); } }
    }
    public static class GridSkins
    {
        public const string SkinHeader = "Header";
        /// <summary>The grid and tree-list parts: a column header keeps its caption this far from its edges.</summary>
        public static Skin GetSkin(UserLookAndFeel lookAndFeel)
        {
            // The lookAndFeel argument is ignored: each call gives a new skin that holds only the
            // header element, with the tree list's header margin on every side, unlike DevExpress,
            // which returns the active skin of that look and feel.
            int m = DevExpress.XtraTreeList.TreeList.HeaderMargin;
            return new Skin().Add(new SkinElement(SkinHeader, new SkinPaddingEdges(m, m, m, m)));
        }
    }
}
