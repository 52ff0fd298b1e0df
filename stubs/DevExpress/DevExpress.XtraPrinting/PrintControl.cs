// Stand-in for DevExpress (no registry serves it): the print preview control, written from the callers.
// It draws a printing system's pages itself (no printer is needed to preview) and offers print, page setup,
// zoom, paging and export.
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace DevExpress.XtraPrinting.Control
{
    public class PrintControl : UserControl
    {
        readonly PagesView pages = new PagesView { Dock = DockStyle.Fill };
        readonly ToolStrip tools = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
        readonly ToolStripLabel pageLabel = new ToolStripLabel();
        PrintingSystem ps;

        public PrintControl()
        {
            // The control carries its own toolbar of print, page setup, zoom, paging and export
            // buttons. In DevExpress, PrintControl has no toolbar of its own; its commands come
            // from a separate bar manager or ribbon.
            tools.Items.Add(new ToolStripButton("Print...", null, (s, e) => Run(() => ps?.PrintDlg())));
            tools.Items.Add(new ToolStripButton("Page Setup...", null, (s, e) => Run(() => ps?.PageSetup())));
            tools.Items.Add(new ToolStripSeparator());
            tools.Items.Add(new ToolStripButton("Zoom In", null, (s, e) => pages.Zoom *= 1.25f));
            tools.Items.Add(new ToolStripButton("Zoom Out", null, (s, e) => pages.Zoom *= 0.8f));
            tools.Items.Add(new ToolStripButton("Page Width", null, (s, e) => pages.FitWidth()));
            tools.Items.Add(new ToolStripSeparator());
            tools.Items.Add(new ToolStripButton("<", null, (s, e) => pages.ShowPage(pages.CurrentPage - 1)));
            tools.Items.Add(pageLabel);
            tools.Items.Add(new ToolStripButton(">", null, (s, e) => pages.ShowPage(pages.CurrentPage + 1)));
            tools.Items.Add(new ToolStripSeparator());
            var export = new ToolStripDropDownButton("Export");
            // The Export menu offers only these six formats, and a file name with any extension
            // other than the five listed is written as plain text. The DevExpress preview can also
            // export to formats such as HTML, MHT, DOCX and images.
            foreach (var kind in new[] { "PDF|*.pdf", "RTF|*.rtf", "CSV|*.csv", "XLS|*.xls", "XLSX|*.xlsx", "Text|*.txt" })
            {
                var k = kind;
                export.DropDownItems.Add(k.Split('|')[0], null, (s, e) => Run(() => Export(k)));
            }
            tools.Items.Add(export);
            pages.PageChanged += (s, e) => UpdatePageLabel();
            Controls.Add(pages);
            Controls.Add(tools);
        }

        /// <summary>The printing system whose document is shown; the view follows its changes.</summary>
        public PrintingSystem PrintingSystem
        {
            get => ps;
            set
            {
                if (ps != null) ps.DocumentChanged -= OnDocumentChanged;
                ps = value;
                if (ps != null) ps.DocumentChanged += OnDocumentChanged;
                pages.System = ps;
                UpdatePageLabel();
            }
        }

        void OnDocumentChanged(object sender, EventArgs e)
        {
            if (IsDisposed) return;
            if (InvokeRequired) BeginInvoke(new Action(Reload)); else Reload();
        }

        void Reload()
        {
            pages.Reload();
            UpdatePageLabel();
        }

        void UpdatePageLabel() => pageLabel.Text = ps == null ? "" : $"{pages.CurrentPage + 1} / {Math.Max(1, ps.Document.PageCount)}";

        void Run(Action action)
        {
            try { action(); }
            catch (Exception ex) { MessageBox.Show(this, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error); }
        }

        void Export(string kind)
        {
            if (ps == null) return;
            using (var dlg = new SaveFileDialog { Filter = kind, AddExtension = true, DefaultExt = kind.Substring(kind.LastIndexOf('.') + 1) })
            {
                if (dlg.ShowDialog(this) != DialogResult.OK) return;
                switch (Path.GetExtension(dlg.FileName).ToLowerInvariant())
                {
                    case ".pdf": ps.ExportToPdf(dlg.FileName); break;
                    case ".rtf": ps.ExportToRtf(dlg.FileName); break;
                    case ".csv": ps.ExportToCsv(dlg.FileName); break;
                    case ".xls": ps.ExportToXls(dlg.FileName); break;
                    case ".xlsx": ps.ExportToXlsx(dlg.FileName); break;
                    default: ps.ExportToText(dlg.FileName); break;
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ps != null) ps.DocumentChanged -= OnDocumentChanged;
            base.Dispose(disposing);
        }
    }

    /// <summary>The document's pages, one below the other, drawn at a zoom.</summary>
    internal class PagesView : Panel
    {
        const int Gap = 16;
        float zoom = 1;
        PrintingSystem ps;

        public PagesView()
        {
            AutoScroll = true;
            BackColor = SystemColors.AppWorkspace;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
        }

        public event EventHandler PageChanged;

        public PrintingSystem System { get => ps; set { ps = value; Reload(); } }
        public float Zoom { get => zoom; set { zoom = Math.Max(0.1f, Math.Min(5, value)); Reload(); } }

        Size PagePixels
        {
            get
            {
                var p = ps.PageSettings.PaperSize;
                return new Size((int)(p.Width * 0.96f * zoom), (int)(p.Height * 0.96f * zoom));
            }
        }

        public int CurrentPage
        {
            get
            {
                if (ps == null) return 0;
                int h = PagePixels.Height + Gap;
                return Math.Max(0, Math.Min(ps.Document.PageCount - 1, (-AutoScrollPosition.Y + h / 3) / Math.Max(1, h)));
            }
        }

        public void ShowPage(int index)
        {
            if (ps == null || index < 0 || index >= ps.Document.PageCount) return;
            AutoScrollPosition = new Point(-AutoScrollPosition.X, index * (PagePixels.Height + Gap));
            Invalidate();
            PageChanged?.Invoke(this, EventArgs.Empty);
        }

        public void FitWidth()
        {
            if (ps == null) return;
            zoom = Math.Max(0.1f, (ClientSize.Width - 2 * Gap - SystemInformation.VerticalScrollBarWidth) / (ps.PageSettings.PaperSize.Width * 0.96f));
            Reload();
        }

        public void Reload()
        {
            if (ps != null)
            {
                var s = PagePixels;
                int n = Math.Max(1, ps.Document.PageCount);
                AutoScrollMinSize = new Size(s.Width + 2 * Gap, n * (s.Height + Gap) + Gap);
            }
            Invalidate();
        }

        protected override void OnScroll(ScrollEventArgs se) { base.OnScroll(se); PageChanged?.Invoke(this, EventArgs.Empty); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (ps == null) return;
            var s = PagePixels;
            int x = Math.Max(Gap, (ClientSize.Width - s.Width) / 2) + AutoScrollPosition.X;
            for (int i = 0; i < ps.Document.PageCount; i++)
            {
                var r = new Rectangle(x, Gap + i * (s.Height + Gap) + AutoScrollPosition.Y, s.Width, s.Height);
                if (!r.IntersectsWith(e.ClipRectangle)) continue;
                e.Graphics.FillRectangle(Brushes.Gray, r.X + 3, r.Y + 3, r.Width, r.Height);
                e.Graphics.FillRectangle(Brushes.White, r);
                var state = e.Graphics.Save();
                e.Graphics.SetClip(r);
                e.Graphics.TranslateTransform(r.X, r.Y);
                e.Graphics.ScaleTransform(zoom, zoom);
                ps.Document.DrawPage(e.Graphics, i);
                e.Graphics.Restore(state);
                e.Graphics.DrawRectangle(Pens.Black, r);
            }
        }
    }
}
