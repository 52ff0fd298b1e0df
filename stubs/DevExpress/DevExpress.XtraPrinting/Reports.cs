// Stand-in for DevExpress (no registry serves it): banded reports (labels, tables, pictures, page breaks,
// detail reports bound to data tables), written from the callers. Report units are hundredths of an inch;
// CreateDocument lays the bands out as bricks in the report's printing system.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using DevExpress.Utils;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraReports.UI
{
    /// <summary>A value of a control taken from a data column for each row.</summary>
    public class XRBinding
    {
        public XRBinding(string propertyName, object dataSource, string dataMember) { PropertyName = propertyName; DataSource = dataSource; DataMember = dataMember; }
        public string PropertyName { get; }
        public object DataSource { get; }
        public string DataMember { get; }
    }

    public class XRBindingCollection : System.Collections.ObjectModel.Collection<XRBinding>
    {
        public void AddRange(XRBinding[] bindings) { foreach (var b in bindings) Add(b); }
    }

    public class XRControlCollection : System.Collections.ObjectModel.Collection<XRControl>
    {
        readonly XRControl owner;
        internal XRControlCollection(XRControl owner) { this.owner = owner; }
        public void AddRange(XRControl[] controls) { foreach (var c in controls) Add(c); }
        protected override void InsertItem(int index, XRControl item) { item.Parent = owner; base.InsertItem(index, item); }
    }

    /// <summary>The base of report controls and bands; position and size in report units (1/100 inch).</summary>
    public class XRControl : Component
    {
        Font font;
        internal XRControl Parent { get; set; }

        public XRControl() { Controls = new XRControlCollection(this); }

        public string Name { get; set; }
        public virtual string Text { get; set; } = "";
        public Font Font { get => font ?? Parent?.Font ?? DefaultFont; set => font = value; }
        internal static readonly Font DefaultFont = new Font("Times New Roman", 9.75f);
        public BorderSide Borders { get; set; }
        public TextAlignment TextAlignment { get; set; } = TextAlignment.TopLeft;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public XRControlCollection Controls { get; }
        public XRBindingCollection DataBindings { get; } = new XRBindingCollection();

        internal float LeftF { get; set; }
        internal float TopF { get; set; }
        public virtual float WidthF { get; set; } = 100;
        public virtual float HeightF { get; set; } = 23;
        public int Top => (int)TopF;
        public int Height { get => (int)HeightF; set => HeightF = value; }
        public PointF LocationF { get => new PointF(LeftF, TopF); set { LeftF = value.X; TopF = value.Y; } }
        public Point Location { get => new Point((int)LeftF, (int)TopF); set { LeftF = value.X; TopF = value.Y; } }
        public Size Size { get => new Size((int)WidthF, (int)HeightF); set { WidthF = value.Width; HeightF = value.Height; } }

        /// <summary>The control's text for a data row: the bound column's value, else its own text.</summary>
        internal string TextFor(DataRow row)
        {
            // Only a binding of the Text property is read, and its DataSource is ignored. The
            // value comes from the row being laid out when that row's table has a column named
            // exactly DataMember; otherwise the control's own Text is used. DevExpress also
            // applies bindings of other properties.
            var b = DataBindings.FirstOrDefault(x => x.PropertyName == "Text");
            if (b != null && row != null && row.Table.Columns.Contains(b.DataMember)) return Convert.ToString(row[b.DataMember]);
            return Text ?? "";
        }

        /// <summary>Adds the control's bricks, with the parent's origin at (x, y) in pixels; returns the bottom edge used.</summary>
        internal virtual float Render(List<PlacedBrick> bricks, float x, float y, DataRow row, List<float> breaks)
        {
            foreach (var c in Controls) c.Render(bricks, x + LeftF * ReportUnits.Px, y + TopF * ReportUnits.Px, row, breaks);
            return y + (TopF + HeightF) * ReportUnits.Px;
        }

        internal void AddText(List<PlacedBrick> bricks, RectangleF r, string text, XRControl borderSource)
        {
            var t = new TextBrick
            {
                Text = text, Font = Font,
                Sides = Borders != BorderSide.None ? Borders : borderSource?.Borders ?? BorderSide.None,
                Rect = r,
            };
            var name = TextAlignment.ToString();
            t.HorzAlignment = name.EndsWith("Center") ? HorzAlignment.Center : name.EndsWith("Right") ? HorzAlignment.Far : HorzAlignment.Near;
            t.VertAlignment = name.StartsWith("Middle") ? VertAlignment.Center : name.StartsWith("Bottom") ? VertAlignment.Bottom : VertAlignment.Top;
            bricks.Add(new PlacedBrick(t, r));
        }

        /// <summary>Height of text wrapped at a width, in pixels.</summary>
        internal float TextHeight(string text, float widthPx) => BrickGraphics.MeasureString(text, Font, (int)Math.Max(1, widthPx), null, GraphicsUnit.Pixel).Height;
    }

    public class XRLabel : XRControl
    {
        internal override float Render(List<PlacedBrick> bricks, float x, float y, DataRow row, List<float> breaks)
        {
            var text = TextFor(row);
            float w = WidthF * ReportUnits.Px, h = HeightF * ReportUnits.Px;
            if (CanGrow || CanShrink)
            {
                float need = TextHeight(text, w) + 2;
                if (CanGrow && need > h || CanShrink && need < h) h = need;
            }
            var r = new RectangleF(x + LeftF * ReportUnits.Px, y + TopF * ReportUnits.Px, w, h);
            AddText(bricks, r, text, null);
            return r.Bottom;
        }
    }

    public class XRPictureBox : XRControl
    {
        public Image Image { get; set; }
        public ImageSizeMode Sizing { get; set; } = ImageSizeMode.Normal;


        internal override float Render(List<PlacedBrick> bricks, float x, float y, DataRow row, List<float> breaks)
        {
            var r = new RectangleF(x + LeftF * ReportUnits.Px, y + TopF * ReportUnits.Px, WidthF * ReportUnits.Px, HeightF * ReportUnits.Px);
            bricks.Add(new PlacedBrick(new ImageBrick { Image = Image, SizeMode = Sizing, Sides = Borders, Rect = r }, r));
            return r.Bottom;
        }
    }

    /// <summary>Starts a new page at its position.</summary>
    public class XRPageBreak : XRControl
    {
        public XRPageBreak() { HeightF = 2; }
        internal override float Render(List<PlacedBrick> bricks, float x, float y, DataRow row, List<float> breaks)
        {
            float at = y + TopF * ReportUnits.Px;
            breaks.Add(at);
            return at;
        }
    }

    public class XRTableCell : XRLabel { }

    public class XRTableCellCollection : System.Collections.ObjectModel.Collection<XRTableCell>
    {
        readonly XRTableRow owner;
        internal XRTableCellCollection(XRTableRow owner) { this.owner = owner; }
        protected override void InsertItem(int index, XRTableCell item) { item.Parent = owner; base.InsertItem(index, item); }
    }

    public class XRTableRow : XRControl
    {
        public XRTableRow() { Cells = new XRTableCellCollection(this); }
        public XRTableCellCollection Cells { get; }
    }

    public class XRTableRowCollection : System.Collections.ObjectModel.Collection<XRTableRow>
    {
        readonly XRTable owner;
        internal XRTableRowCollection(XRTable owner) { this.owner = owner; }
        protected override void InsertItem(int index, XRTableRow item) { item.Parent = owner; base.InsertItem(index, item); }
    }

    /// <summary>Rows of cells, each cell as wide as its WidthF; rows grow to fit their text.</summary>
    public class XRTable : XRControl, ISupportInitialize
    {
        public XRTable() { Rows = new XRTableRowCollection(this); }
        public XRTableRowCollection Rows { get; }
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Makes the table as wide as its widest row and as high as its rows.</summary>
        public void AdjustSize()
        {
            if (Rows.Count == 0) return;
            WidthF = Rows.Max(r => r.Cells.Sum(c => c.WidthF));
            HeightF = Rows.Sum(r => r.HeightF);
        }

        internal override float Render(List<PlacedBrick> bricks, float x, float y, DataRow row, List<float> breaks)
        {
            float top = y + TopF * ReportUnits.Px;
            foreach (var r in Rows)
            {
                var texts = r.Cells.Select(c => c.TextFor(row)).ToList();
                float h = r.HeightF * ReportUnits.Px;
                for (int i = 0; i < r.Cells.Count; i++)
                    if (r.Cells[i].CanGrow) h = Math.Max(h, r.Cells[i].TextHeight(texts[i], r.Cells[i].WidthF * ReportUnits.Px) + 2);
                float left = x + LeftF * ReportUnits.Px;
                for (int i = 0; i < r.Cells.Count; i++)
                {
                    var c = r.Cells[i];
                    var rect = new RectangleF(left, top, c.WidthF * ReportUnits.Px, h);
                    c.AddText(bricks, rect, texts[i], c.Borders != BorderSide.None ? c : r.Borders != BorderSide.None ? r : this);
                    left += rect.Width;
                }
                top += h;
            }
            return top;
        }
    }

    /// <summary>A horizontal strip of a report.</summary>
    public class Band : XRControl
    {
        public Band() { HeightF = 0; }
        public override float WidthF { get => Parent?.WidthF ?? 0; set { } }

        /// <summary>Lays out the band at canvas height y (pixels) and returns its height in pixels.</summary>
        internal float Layout(List<PlacedBrick> bricks, float y, DataRow row, List<float> breaks)
        {
            float bottom = y + HeightF * ReportUnits.Px;
            foreach (var c in Controls) bottom = Math.Max(bottom, c.Render(bricks, 0, y, row, breaks));
            return bottom - y;
        }
    }

    public class DetailBand : Band { }
    public class PageHeaderBand : Band { }
    public class PageFooterBand : Band { }
    public class TopMarginBand : Band { }
    public class BottomMarginBand : Band { }
    public class GroupHeaderBand : Band
    {
        /// <summary>Printed again at the top of each page while its group's rows continue.</summary>
        public bool RepeatEveryPage { get; set; }
    }

    public class BandCollection : System.Collections.ObjectModel.Collection<Band>
    {
        readonly XRControl owner;
        internal BandCollection(XRControl owner) { this.owner = owner; }
        public void AddRange(Band[] bands) { foreach (var b in bands) Add(b); }
        protected override void InsertItem(int index, Band item) { item.Parent = owner; base.InsertItem(index, item); }
    }

    /// <summary>A report or detail report: bands, printed once per row of its data source (once without one).</summary>
    public class XtraReportBase : Band
    {
        public XtraReportBase() { Bands = new BandCollection(this); }
        public BandCollection Bands { get; }
        public object DataSource { get; set; }

        internal IList<DataRow> Rows()
        {
            // Only a DataTable or a DataView yields rows here. Any other source, such as a
            // DataSet, a list or an IListSource, gives null, so the detail bands print once with
            // no row. DevExpress reads those sources as well.
            object source = DataSource;
            if (source is DataTable t) return t.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted).ToList();
            if (source is DataView v) return v.Cast<DataRowView>().Select(r => r.Row).ToList();
            return null;
        }

        /// <summary>Lays out this (detail) report's group headers, detail rows and footers from canvas height y.</summary>
        internal float LayoutBody(Document doc, float y, List<float> breaks)
        {
            var rows = Rows();
            float start = y;
            var repeat = new List<RepeatRegion>();
            // Each group header is laid out once, ahead of all detail rows, using the first row's
            // values, and the rows are never split into groups. In DevExpress, a group header
            // prints once for each group of rows formed by its group fields.
            foreach (var gh in Bands.OfType<GroupHeaderBand>())
            {
                var bricks = new List<PlacedBrick>();
                float h = gh.Layout(bricks, 0, rows?.FirstOrDefault(), breaks);
                foreach (var b in bricks) doc.Content.Add(new PlacedBrick(b.Brick, Offset(b.Rect, y)));
                if (gh.RepeatEveryPage) repeat.Add(new RepeatRegion(y, float.MaxValue, bricks, h));
                y += h;
            }
            foreach (var band in Bands.Where(b => b is DetailBand))
                foreach (var row in rows ?? (IList<DataRow>)new DataRow[] { null })
                {
                    var bricks = new List<PlacedBrick>();
                    float h = band.Layout(bricks, y, row, breaks);
                    doc.Content.AddRange(bricks);
                    y += h;
                }
            foreach (var r in repeat) { r.To = y; doc.Regions.Add(r); }
            // Each detail report is laid out once, after every row of this report, from its own
            // data source. In DevExpress, a detail report bound through a relation prints its
            // matching rows under each master row.
            foreach (var sub in Bands.OfType<DetailReportBand>()) y = sub.LayoutBody(doc, y, breaks);
            return y;
        }

        internal static RectangleF Offset(RectangleF r, float dy) => new RectangleF(r.X, r.Y + dy, r.Width, r.Height);
    }

    public class DetailReportBand : XtraReportBase { }

    /// <summary>A banded report shown, printed and exported through its printing system.</summary>
    public class XtraReport : XtraReportBase, ISupportInitialize
    {
        PrintingSystem ps;
        PrintingSystem applied;
        string appliedSettings;

        public XtraReport() { }

        public string Version { get; set; }
        public bool Landscape { get; set; }
        internal PaperKind PaperKind { get; set; } = PaperKind.Letter;
        /// <summary>Margins in hundredths of an inch.</summary>
        public Margins Margins { get; set; } = new Margins(100, 100, 100, 100);
        /// <summary>The paper in report units (1/100 inch), turned for landscape.</summary>
        public Size PageSize
        {
            get { var s = PaperSizes.Of(PaperKind); return Landscape ? new Size(s.Height, s.Width) : s; }
        }
        public override float WidthF { get => PageSize.Width - Margins.Left - Margins.Right; set { } }

        public PrintingSystem PrintingSystem => ps ?? (ps = new PrintingSystem());

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Lays the bands out as pages of the printing system.</summary>
        public void CreateDocument()
        {
            var system = PrintingSystem;
            string settings = $"{Landscape}|{PaperKind}|{Margins.Left},{Margins.Right},{Margins.Top},{Margins.Bottom}";
            if (applied != system || appliedSettings != settings)
            {
                system.PageSettings.Set(PaperKind, Landscape, Margins);
                applied = system;
                appliedSettings = settings;
            }
            system.ClearContent();
            var doc = system.Document;
            doc.Name = Name ?? "Report";
            var breaks = new List<float>();

            foreach (var b in Bands.OfType<TopMarginBand>()) b.Layout(doc.Header, 0, null, breaks);
            float footerTop = 0;
            // Page footer bands are drawn with the bottom margin band in the marginal footer,
            // below the usable page area. In DevExpress, the page footer is printed inside the
            // content area, above the bottom margin.
            foreach (var b in Bands.Where(x => x is PageFooterBand || x is BottomMarginBand).OrderBy(x => x is BottomMarginBand ? 1 : 0))
                footerTop += b.Layout(doc.Footer, footerTop, null, breaks);

            float y = 0;
            foreach (var b in Bands.OfType<PageHeaderBand>())
            {
                var bricks = new List<PlacedBrick>();
                float h = b.Layout(bricks, 0, null, breaks);
                foreach (var p in bricks) doc.Content.Add(new PlacedBrick(p.Brick, Offset(p.Rect, y)));
                doc.Regions.Add(new RepeatRegion(0, float.MaxValue, bricks, h));
                y += h;
            }
            LayoutBody(doc, y, breaks);
            doc.Breaks.AddRange(breaks);
            doc.Invalidate();
            system.OnDocumentChanged();
        }

        /// <summary>Builds the pages and shows them in a preview window.</summary>
        public void ShowPreviewDialog() { CreateDocument(); PrintingSystem.ShowPreviewDialog(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) ps?.Dispose();
            base.Dispose(disposing);
        }
    }

    internal static class ReportUnits
    {
        /// <summary>Pixels (1/96 inch) per report unit (1/100 inch).</summary>
        internal const float Px = 0.96f;
    }
}
