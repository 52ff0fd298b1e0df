// Stand-in for DevExpress (no registry serves it): the printing system, its page settings and document,
// written from the callers. Pages are laid out from bricks and printed or previewed through a PrintDocument.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraPrinting
{
    public enum PrintingSystemCommand { None = 0, Background = 58 }
    public enum CommandVisibility { None, All }

    public class PdfExportOptions
    {
        /// <summary>Fonts written by name only; the stand-in's PDF never embeds fonts.</summary>
        public string NeverEmbeddedFonts { get; set; } = "";
    }

    public class ExportOptions
    {
        public PdfExportOptions Pdf { get; } = new PdfExportOptions();
    }

    /// <summary>Paper, orientation and margins of the document; changes raise the system's PageSettingsChanged.</summary>
    public class XtraPageSettings
    {
        readonly PrintingSystem ps;
        PaperKind paperKind = PaperKind.Letter;
        bool landscape;
        Margins margins = new Margins(100, 100, 100, 100);

        internal XtraPageSettings(PrintingSystem ps) { this.ps = ps; }

        public PaperKind PaperKind { get => paperKind; set { if (paperKind == value) return; paperKind = value; ps.OnPageSettingsChanged(); } }
        public bool Landscape { get => landscape; set { if (landscape == value) return; landscape = value; ps.OnPageSettingsChanged(); } }
        /// <summary>Margins in hundredths of an inch.</summary>
        internal Margins Margins => margins;

        /// <summary>The paper in hundredths of an inch, turned for landscape.</summary>
        internal Size PaperSize
        {
            get
            {
                var s = PaperSizes.Of(paperKind);
                return landscape ? new Size(s.Height, s.Width) : s;
            }
        }

        /// <summary>The area inside the margins, in pixels at 96 per inch.</summary>
        public Size UsablePageSizeInPixels
        {
            get
            {
                var p = PaperSize;
                return Size.Truncate(new SizeF((p.Width - margins.Left - margins.Right) * 0.96f, (p.Height - margins.Top - margins.Bottom) * 0.96f));
            }
        }

        internal void Set(PaperKind kind, bool isLandscape, Margins m)
        {
            paperKind = kind;
            landscape = isLandscape;
            if (m != null) margins = (Margins)m.Clone();
        }

        internal PageSettings ToPageSettings()
        {
            var s = PaperSizes.Of(paperKind);
            return new PageSettings { PaperSize = new PaperSize(paperKind.ToString(), s.Width, s.Height), Landscape = landscape, Margins = (Margins)margins.Clone() };
        }

        internal void From(PageSettings settings)
        {
            if (settings.PaperSize != null && settings.PaperSize.Kind != PaperKind.Custom) paperKind = settings.PaperSize.Kind;
            landscape = settings.Landscape;
            margins = (Margins)settings.Margins.Clone();
        }
    }

    /// <summary>Sizes of the usual paper kinds, in hundredths of an inch.</summary>
    internal static class PaperSizes
    {
        internal static Size Of(PaperKind kind)
        {
            switch (kind)
            {
                case PaperKind.Legal: return new Size(850, 1400);
                case PaperKind.A4: return new Size(827, 1169);
                case PaperKind.A3: return new Size(1169, 1654);
                case PaperKind.A5: return new Size(583, 827);
                case PaperKind.B4: return new Size(984, 1390);
                case PaperKind.B5: return new Size(717, 1012);
                case PaperKind.Executive: return new Size(725, 1050);
                case PaperKind.Tabloid: return new Size(1100, 1700);
                case PaperKind.Ledger: return new Size(1700, 1100);
                case PaperKind.Statement: return new Size(550, 850);
                case PaperKind.Folio: return new Size(850, 1300);
                default: return new Size(850, 1100);
            }
        }
    }

    /// <summary>A brick placed on the page canvas (content), or in the page's marginal header or footer.</summary>
    internal sealed class PlacedBrick
    {
        public PlacedBrick(Brick brick, RectangleF rect) { Brick = brick; Rect = rect; }
        public Brick Brick { get; }
        public RectangleF Rect { get; }
    }

    /// <summary>Bricks (relative to their own top) printed again at the top of each page that starts between From and To.</summary>
    internal sealed class RepeatRegion
    {
        public RepeatRegion(float from, float to, List<PlacedBrick> bricks, float height) { From = from; To = to; Bricks = bricks; Height = height; }
        public float From { get; }
        public float To { get; set; }
        public List<PlacedBrick> Bricks { get; }
        public float Height { get; }
    }

    /// <summary>One printed page: a slice of the content plus the marginal header and footer.</summary>
    internal class Page
    {
        internal Page(float top, float bottom, int index) { Top = top; Bottom = bottom; Index = index; }
        internal float Top { get; }
        internal float Bottom { get; }
        public int Index { get; }
    }

    /// <summary>The built document: all content bricks on one long canvas, cut into pages by height.</summary>
    public class Document
    {
        readonly PrintingSystem ps;
        float scaleFactor = 1;
        List<Page> pages;
        internal readonly List<PlacedBrick> Content = new List<PlacedBrick>();
        internal readonly List<PlacedBrick> Header = new List<PlacedBrick>();
        internal readonly List<PlacedBrick> Footer = new List<PlacedBrick>();
        /// <summary>Canvas positions where a new page must start.</summary>
        internal readonly List<float> Breaks = new List<float>();
        /// <summary>Headers repeated at the top of each later page that starts inside their span of the canvas.</summary>
        internal readonly List<RepeatRegion> Regions = new List<RepeatRegion>();

        internal Document(PrintingSystem ps) { this.ps = ps; }

        internal string Name { get; set; } = "Document";
        public float ScaleFactor { get => scaleFactor; set { scaleFactor = value > 0 ? value : 1; pages = null; ps.OnDocumentChanged(); } }
        internal int PageCount => Pages.Count;
        internal bool IsEmpty => Content.Count == 0 && Header.Count == 0;

        internal void Clear()
        {
            Content.Clear(); Header.Clear(); Footer.Clear(); Breaks.Clear(); Regions.Clear();
            pages = null;
        }

        internal void Invalidate() => pages = null;

        internal float HeaderHeight => Header.Count == 0 ? 0 : Header.Max(b => b.Rect.Bottom);
        IEnumerable<RepeatRegion> ActiveAt(float top) => Regions.Where(r => r.From < top - 0.01f && top < r.To - 0.01f);
        float ReservedAt(float top) => ActiveAt(top).Sum(r => r.Height);

        /// <summary>The pages: content is cut where a brick would cross the page's bottom edge.</summary>
        internal IList<Page> Pages
        {
            get
            {
                if (pages != null) return pages;
                pages = new List<Page>();
                float height = ps.PageSettings.UsablePageSizeInPixels.Height / scaleFactor;
                if (height < 10) height = 10;
                float end = Content.Count == 0 ? 0 : Content.Max(b => b.Rect.Bottom);
                float top = 0;
                var breaks = Breaks.Where(b => b > 0).OrderBy(b => b).ToList();
                do
                {
                    float room = pages.Count == 0 ? height : height - ReservedAt(top);
                    float bottom = top + Math.Max(10, room);
                    var forced = breaks.FirstOrDefault(b => b > top && b < bottom);
                    if (forced > 0) bottom = forced;
                    else
                    {
                        // A brick that crosses the bottom edge (and fits on a page) starts the next page.
                        var crossing = Content.Where(b => b.Rect.Top > top && b.Rect.Top < bottom && b.Rect.Bottom > bottom && b.Rect.Height <= room).Select(b => b.Rect.Top).DefaultIfEmpty(bottom).Min();
                        bottom = crossing;
                    }
                    pages.Add(new Page(top, bottom, pages.Count));
                    top = bottom;
                } while (top < end - 0.5f);
                return pages;
            }
        }

        /// <summary>Content bricks on one page, with rectangles relative to the page's content origin (unscaled).</summary>
        internal IEnumerable<PlacedBrick> ContentOf(Page page)
        {
            float offset = 0;
            if (page.Index > 0)
                foreach (var r in ActiveAt(page.Top))
                {
                    foreach (var b in r.Bricks) yield return new PlacedBrick(b.Brick, new RectangleF(b.Rect.X, b.Rect.Y + offset, b.Rect.Width, b.Rect.Height));
                    offset += r.Height;
                }
            bool last = page.Index == Pages.Count - 1;
            foreach (var b in Content)
                if ((page.Index == 0 || b.Rect.Top >= page.Top - 0.01f) && (last || b.Rect.Top < page.Bottom - 0.01f))
                    yield return new PlacedBrick(b.Brick, new RectangleF(b.Rect.X, b.Rect.Y - page.Top + offset, b.Rect.Width, b.Rect.Height));
        }

        /// <summary>Draws one page, with (0,0) at the paper's corner and units of 1/96 inch.</summary>
        internal void DrawPage(Graphics g, int index)
        {
            var page = Pages[index];
            int total = Pages.Count;
            var m = ps.PageSettings.Margins;
            float left = m.Left * 0.96f, top = m.Top * 0.96f;
            var usable = ps.PageSettings.UsablePageSizeInPixels;
            float headerHeight = HeaderHeight;
            foreach (var b in Header)
                b.Brick.Draw(g, new RectangleF(left + b.Rect.X, top - headerHeight + b.Rect.Y, b.Rect.Width, b.Rect.Height), index + 1, total);
            foreach (var b in Footer)
                b.Brick.Draw(g, new RectangleF(left + b.Rect.X, top + usable.Height + b.Rect.Y, b.Rect.Width, b.Rect.Height), index + 1, total);
            var state = g.Save();
            g.TranslateTransform(left, top);
            g.ScaleTransform(scaleFactor, scaleFactor);
            g.SetClip(new RectangleF(-1, -1, usable.Width / scaleFactor + 2, usable.Height / scaleFactor + 2));
            foreach (var b in ContentOf(page)) b.Brick.Draw(g, b.Rect, index + 1, total);
            g.Restore(state);
        }
    }

    /// <summary>Holds a built document and prints, previews or exports it.</summary>
    public class PrintingSystem : Component
    {
        readonly Dictionary<PrintingSystemCommand, CommandVisibility> commands = new Dictionary<PrintingSystemCommand, CommandVisibility>();

        public PrintingSystem()
        {
            PageSettings = new XtraPageSettings(this);
            Document = new Document(this);
        }

        public event EventHandler AfterMarginsChange;
        public event EventHandler PageSettingsChanged;
        /// <summary>Raised when the document has been built again or its pages changed.</summary>
        internal event EventHandler DocumentChanged;

        public XtraPageSettings PageSettings { get; }
        public Document Document { get; }
        public ExportOptions ExportOptions { get; } = new ExportOptions();

        internal void OnPageSettingsChanged() { Document.Invalidate(); PageSettingsChanged?.Invoke(this, EventArgs.Empty); OnDocumentChanged(); }
        internal void OnAfterMarginsChange() { Document.Invalidate(); AfterMarginsChange?.Invoke(this, EventArgs.Empty); OnDocumentChanged(); }
        internal void OnDocumentChanged() => DocumentChanged?.Invoke(this, EventArgs.Empty);

        public void SetCommandVisibility(PrintingSystemCommand command, CommandVisibility visibility) => commands[command] = visibility;
        public void SetCommandVisibility(PrintingSystemCommand[] commandList, CommandVisibility visibility) { foreach (var c in commandList) commands[c] = visibility; }

        /// <summary>Empties the document before a link or report builds it again.</summary>
        internal void ClearContent() { Document.Clear(); }

        /// <summary>A PrintDocument that prints this system's pages.</summary>
        internal PrintDocument CreatePrintDocument()
        {
            var doc = new PrintDocument { DocumentName = Document.Name };
            doc.DefaultPageSettings = PageSettings.ToPageSettings();
            int next = 0;
            doc.BeginPrint += (s, e) => next = doc.PrinterSettings.PrintRange == PrintRange.SomePages ? Math.Max(0, doc.PrinterSettings.FromPage - 1) : 0;
            doc.PrintPage += (s, e) =>
            {
                int last = doc.PrinterSettings.PrintRange == PrintRange.SomePages ? Math.Min(Document.PageCount, doc.PrinterSettings.ToPage) : Document.PageCount;
                if (next >= Document.PageCount) { e.HasMorePages = false; return; }
                e.Graphics.PageUnit = GraphicsUnit.Display;
                if (!doc.PrintController.IsPreview) e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY);
                e.Graphics.ScaleTransform(100f / 96f, 100f / 96f);
                Document.DrawPage(e.Graphics, next);
                next++;
                e.HasMorePages = next < last;
            };
            return doc;
        }

        /// <summary>Asks for a printer and pages, then prints.</summary>
        public DialogResult PrintDlg()
        {
            using (var doc = CreatePrintDocument())
            using (var dlg = new PrintDialog { Document = doc, AllowSomePages = true, UseEXDialog = true })
            {
                doc.PrinterSettings.MinimumPage = 1;
                doc.PrinterSettings.MaximumPage = Math.Max(1, Document.PageCount);
                var result = dlg.ShowDialog();
                if (result == DialogResult.OK) doc.Print();
                return result;
            }
        }

        /// <summary>Shows the page setup dialog; accepted changes raise PageSettingsChanged and AfterMarginsChange.</summary>
        internal DialogResult PageSetup()
        {
            var settings = PageSettings.ToPageSettings();
            using (var dlg = new PageSetupDialog { PageSettings = settings, EnableMetric = false })
            {
                var result = dlg.ShowDialog();
                if (result == DialogResult.OK)
                {
                    PageSettings.From(settings);
                    OnPageSettingsChanged();
                    OnAfterMarginsChange();
                }
                return result;
            }
        }

        /// <summary>Shows the document in a preview window.</summary>
        internal void ShowPreviewDialog(IWin32Window owner = null)
        {
            using (var form = new Form { Text = Document.Name, Width = 900, Height = 700, StartPosition = FormStartPosition.CenterParent, ShowInTaskbar = false })
            using (var control = new Control.PrintControl { Dock = DockStyle.Fill, PrintingSystem = this })
            {
                form.Controls.Add(control);
                if (owner != null) form.ShowDialog(owner); else form.ShowDialog();
            }
        }

        public void ExportToPdf(string path) => Exporter.Pdf(this, path);
        public void ExportToRtf(string path) => Exporter.Rtf(this, path);
        public void ExportToCsv(string path) => Exporter.Csv(this, path);
        public void ExportToXls(string path) => Exporter.Xls(this, path);
        public void ExportToXlsx(string path) => Exporter.Xlsx(this, path);
        internal void ExportToText(string path) => Exporter.Text(this, path);
    }
}
