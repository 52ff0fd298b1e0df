// Stand-in for DevExpress (no registry serves it): links that build a printing system's document from area
// events, from a component (grid, tree, list) or from a ListView, written from the callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraPrinting
{
    public delegate void CreateAreaEventHandler(object sender, CreateAreaEventArgs e);

    public class CreateAreaEventArgs : EventArgs
    {
        internal CreateAreaEventArgs(BrickGraphics graph) { Graph = graph; }
        public BrickGraphics Graph { get; }
    }

    /// <summary>Builds a document in a printing system: each area's bricks go one below the other on the pages.</summary>
    public class LinkBase : Component
    {
        PrintingSystem applied;
        string appliedSettings;

        public LinkBase() { }

        public event CreateAreaEventHandler CreateMarginalHeaderArea;
        public event CreateAreaEventHandler CreateReportHeaderArea;
        public event CreateAreaEventHandler CreateDetailArea;
        public event CreateAreaEventHandler CreateMarginalFooterArea;

        public PrintingSystem PrintingSystem { get; set; }
        public bool Landscape { get; set; }
        /// <summary>Margins in hundredths of an inch.</summary>
        public Margins Margins { get; set; } = new Margins(100, 100, 100, 100);

        internal void CreateDocument() => CreateDocument(PrintingSystem ?? (PrintingSystem = new PrintingSystem()));

        public void CreateDocument(PrintingSystem ps)
        {
            if (ps == null) throw new ArgumentNullException(nameof(ps));
            PrintingSystem = ps;
            // The link's own page settings go to the system when first used with it or when the link's changed,
            // so that a user's later page setup in the preview stays.
            string settings = $"{Landscape}|{Margins.Left},{Margins.Right},{Margins.Top},{Margins.Bottom}";
            if (applied != ps || appliedSettings != settings)
            {
                ps.PageSettings.Set(ps.PageSettings.PaperKind, Landscape, Margins);
                applied = ps;
                appliedSettings = settings;
            }
            ps.ClearContent();
            var doc = ps.Document;
            var size = ps.PageSettings.UsablePageSizeInPixels;

            doc.Header.AddRange(Area(size, OnCreateMarginalHeader).Bricks.Select(b => new PlacedBrick(b, b.Rect)));
            float y = 0;
            foreach (var area in new Action<BrickGraphics>[] { OnCreateReportHeader, CreateDetail })
            {
                var g = Area(size, area);
                if (g.Bricks.Count == 0) continue;
                foreach (var b in g.Bricks) doc.Content.Add(new PlacedBrick(b, new RectangleF(b.Rect.X, b.Rect.Y + y, b.Rect.Width, b.Rect.Height)));
                y += Math.Max(0, g.Bricks.Max(b => b.Rect.Bottom));
            }
            doc.Footer.AddRange(Area(size, OnCreateMarginalFooter).Bricks.Select(b => new PlacedBrick(b, b.Rect)));
            doc.Invalidate();
            ps.OnDocumentChanged();
        }

        static BrickGraphics Area(SizeF size, Action<BrickGraphics> create)
        {
            var g = new BrickGraphics(size);
            create(g);
            return g;
        }

        void OnCreateMarginalHeader(BrickGraphics g) => CreateMarginalHeaderArea?.Invoke(this, new CreateAreaEventArgs(g));
        void OnCreateReportHeader(BrickGraphics g) => CreateReportHeaderArea?.Invoke(this, new CreateAreaEventArgs(g));
        void OnCreateMarginalFooter(BrickGraphics g) => CreateMarginalFooterArea?.Invoke(this, new CreateAreaEventArgs(g));

        /// <summary>Draws the detail area; links that print a component draw it themselves instead of raising CreateDetailArea.</summary>
        protected virtual void CreateDetail(BrickGraphics graph) => CreateDetailArea?.Invoke(this, new CreateAreaEventArgs(graph));

        PrintingSystem Built()
        {
            if (PrintingSystem == null || PrintingSystem.Document.IsEmpty) CreateDocument();
            return PrintingSystem;
        }

        /// <summary>Writes the document's text, a line per row with tabs between cells.</summary>
        public void ExportToText(string path) => Built().ExportToText(path);
    }

    /// <summary>Images kept by a link under names.</summary>
    public class LinkImageCollection
    {
        readonly List<KeyValuePair<string, Image>> items = new List<KeyValuePair<string, Image>>();
        public void Add(Image image, string key) => items.Add(new KeyValuePair<string, Image>(key ?? "", image));
        public IList<string> Keys => items.Select(i => i.Key).ToList();
        public Image this[string key] => items.FirstOrDefault(i => i.Key == key).Value;
    }

    /// <summary>A link whose areas are drawn by its Create...Area handlers.</summary>
    public class Link : LinkBase
    {
        public LinkImageCollection Images { get; } = new LinkImageCollection();
    }

    /// <summary>A link that prints a component: the grid or list it shows, its bound table, its tree, or else its picture.</summary>
    public class PrintableComponentLink : LinkBase
    {
        /// <summary>
        /// Any object is accepted here. It is printed through the first grid, list view, bound
        /// table or tree view found, or else as a screenshot of the control. In DevExpress the
        /// component must be a printable component that draws its own bricks.
        /// </summary>
        public object Component { get; set; }

        protected override void CreateDetail(BrickGraphics graph)
        {
            var control = Component as System.Windows.Forms.Control;
            if (control != null)
            {
                var grid = Find<DataGridView>(control);
                if (grid != null) { TablePrinter.DrawGrid(graph, grid); return; }
                var list = Find<ListView>(control);
                if (list != null) { TablePrinter.DrawListView(graph, list); return; }
            }
            // A tree's nodes show one text each, so its bound table is printed rather than the tree, in the columns the tree shows.
            var table = TablePrinter.TableOf(Component?.GetType().GetProperty("DataSource")?.GetValue(Component, null));
            if (table != null && Component is DevExpress.XtraTreeList.TreeList treeList) table = new DataView(table).ToTable(false, treeList.VisibleColumns.Select(c => c.FieldName).ToArray());
            if (table != null) { TablePrinter.DrawTable(graph, table); return; }
            var tree = control == null ? null : Find<TreeView>(control);
            if (tree != null) { TablePrinter.DrawTree(graph, tree); return; }
            if (control != null && control.Width > 0 && control.Height > 0)
            {
                var bmp = new Bitmap(control.Width, control.Height);
                control.DrawToBitmap(bmp, new Rectangle(Point.Empty, control.Size));
                // A screenshot wider than the page is scaled down to the page width and never
                // scaled up, so a control printed this way keeps only what is visible on screen.
                float k = Math.Min(1, graph.ClientPageSize.Width / bmp.Width);
                graph.DrawImage(bmp, new RectangleF(0, 0, bmp.Width * k, bmp.Height * k));
            }
            else base.CreateDetail(graph);
        }

        internal static T Find<T>(System.Windows.Forms.Control control) where T : System.Windows.Forms.Control
        {
            if (control is T t) return t;
            foreach (System.Windows.Forms.Control c in control.Controls)
            {
                var found = Find<T>(c);
                if (found != null) return found;
            }
            return null;
        }
    }

    /// <summary>Lays out rows of text as a bordered table that fits the page width.</summary>
    internal static class TablePrinter
    {
        internal static DataTable TableOf(object source)
        {
            switch (source)
            {
                case DataTable t: return t;
                case DataView v: return v.ToTable();
                case DataSet s: return s.Tables.Count > 0 ? s.Tables[0] : null;
                default: return null;
            }
        }

        internal static void DrawTable(BrickGraphics g, DataTable table) =>
            Draw(g, table.Columns.Cast<DataColumn>().Select(c => c.Caption).ToArray(),
                table.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted).Select(r => r.ItemArray.Select(v => Convert.ToString(v)).ToArray()));

        internal static void DrawGrid(BrickGraphics g, DataGridView grid)
        {
            var cols = grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).ToList();
            Draw(g, cols.Select(c => c.HeaderText).ToArray(),
                grid.Rows.Cast<DataGridViewRow>().Where(r => r.Visible && !r.IsNewRow).Select(r => cols.Select(c => Convert.ToString(r.Cells[c.Index].FormattedValue)).ToArray()));
        }

        internal static void DrawListView(BrickGraphics g, ListView list)
        {
            var headers = list.Columns.Cast<ColumnHeader>().OrderBy(c => c.DisplayIndex).ToList();
            if (headers.Count == 0)
            {
                Draw(g, null, list.Items.Cast<ListViewItem>().Select(i => new[] { i.Text }));
                return;
            }
            Draw(g, headers.Select(h => h.Text).ToArray(),
                list.Items.Cast<ListViewItem>().Select(i => headers.Select(h => h.Index < i.SubItems.Count ? i.SubItems[h.Index].Text : "").ToArray()));
        }

        internal static void DrawTree(BrickGraphics g, TreeView tree)
        {
            var rows = new List<string[]>();
            void Walk(TreeNodeCollection nodes, int level)
            {
                foreach (TreeNode n in nodes) { rows.Add(new[] { new string(' ', level * 4) + n.Text }); Walk(n.Nodes, level + 1); }
            }
            Walk(tree.Nodes, 0);
            Draw(g, null, rows);
        }

        /// <summary>Draws a header row (when given) and the rows; columns share the page width by their content.</summary>
        internal static void Draw(BrickGraphics g, string[] headers, IEnumerable<string[]> rowSource)
        {
            var rows = rowSource.ToList();
            int n = Math.Max(headers?.Length ?? 0, rows.Count == 0 ? 0 : rows.Max(r => r.Length));
            if (n == 0) return;
            var font = g.Font;
            var bold = new Font(font, FontStyle.Bold);
            const float pad = 4;
            var widths = new float[n];
            for (int c = 0; c < n; c++)
            {
                float w = headers != null && c < headers.Length ? BrickGraphics.MeasureString(headers[c], bold, int.MaxValue, null, GraphicsUnit.Pixel).Width : 0;
                foreach (var r in rows) if (c < r.Length) w = Math.Max(w, BrickGraphics.MeasureString(r[c], font, int.MaxValue, null, GraphicsUnit.Pixel).Width);
                widths[c] = w + 2 * pad;
            }
            float total = widths.Sum(), page = g.ClientPageSize.Width - 1;
            if (total > page) for (int c = 0; c < n; c++) widths[c] = widths[c] * page / total;
            float y = 0;
            void Row(string[] cells, Font f, Color back)
            {
                float h = 0;
                for (int c = 0; c < n; c++)
                    h = Math.Max(h, BrickGraphics.MeasureString(c < cells.Length ? cells[c] : "", f, (int)Math.Max(1, widths[c] - 2 * pad), null, GraphicsUnit.Pixel).Height + 2 * pad);
                float x = 0;
                for (int c = 0; c < n; c++)
                {
                    var b = g.DrawString(c < cells.Length ? cells[c] : "", Color.Black, new RectangleF(x, y, widths[c], h), BorderSide.All);
                    b.Font = f;
                    b.BackColor = back;
                    b.BorderColor = Color.Gray;
                    b.VertAlignment = DevExpress.Utils.VertAlignment.Center;
                    x += widths[c];
                }
                y += h;
            }
            if (headers != null) Row(headers, bold, Color.Gainsboro);
            foreach (var r in rows) Row(r, font, Color.Transparent);
        }
    }
}

namespace DevExpress.XtraPrintingLinks
{
    using DevExpress.XtraPrinting;

    /// <summary>Prints a ListView as a table of its columns and items.</summary>
    public class ListViewLink : LinkBase
    {
        public ListView ListView { get; set; }

        protected override void CreateDetail(BrickGraphics graph)
        {
            if (ListView != null) TablePrinter.DrawListView(graph, ListView);
            else base.CreateDetail(graph);
        }
    }
}
