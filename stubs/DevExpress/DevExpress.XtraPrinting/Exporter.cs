// Stand-in for DevExpress (no registry serves it): writes a built document to PDF, RTF, CSV, XLS, XLSX and text
// files in their plainest form (hand-written PDF, RTF and SpreadsheetML; XLSX through EPPlus).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Security;
using System.Text;
using OfficeOpenXml;

namespace DevExpress.XtraPrinting
{
    internal static class Exporter
    {
        /// <summary>The text bricks of the document in reading order, grouped into rows by their top edge.</summary>
        static List<List<(TextBrick Brick, RectangleF Rect, int Page)>> Rows(PrintingSystem ps)
        {
            var doc = ps.Document;
            var cells = new List<(TextBrick Brick, RectangleF Rect, int Page)>();
            foreach (var h in doc.Header)
                if (h.Brick is TextBrick t && !(t is PageInfoBrick p && p.PageInfo != PageInfo.None)) cells.Add((t, new RectangleF(h.Rect.X, h.Rect.Y - 100000, h.Rect.Width, h.Rect.Height), -1));
            foreach (var b in doc.Content)
                if (b.Brick is TextBrick t) cells.Add((t, b.Rect, 0));
            var rows = new List<List<(TextBrick, RectangleF, int)>>();
            foreach (var c in cells.OrderBy(c => c.Rect.Top).ThenBy(c => c.Rect.Left))
            {
                var row = rows.LastOrDefault();
                if (row == null || Math.Abs(row[0].Item2.Top - c.Rect.Top) > 2) rows.Add(row = new List<(TextBrick, RectangleF, int)>());
                row.Add(c);
            }
            foreach (var r in rows) r.Sort((a, b) => a.Item2.Left.CompareTo(b.Item2.Left));
            return rows;
        }

        static string TextOf(TextBrick b, int pages) => b.TextOn(1, pages);

        /// <summary>Rows of cells placed in columns: one column per distinct left edge of the text bricks.</summary>
        static List<SortedDictionary<int, string>> Grid(PrintingSystem ps)
        {
            var rows = Rows(ps);
            var lefts = rows.SelectMany(r => r).Select(c => (int)Math.Round(c.Rect.Left)).Distinct().OrderBy(x => x).ToList();
            var columns = new List<int>();
            foreach (var x in lefts) if (columns.Count == 0 || x - columns[columns.Count - 1] > 2) columns.Add(x);
            int pages = ps.Document.PageCount;
            var grid = new List<SortedDictionary<int, string>>();
            foreach (var r in rows)
            {
                var line = new SortedDictionary<int, string>();
                foreach (var c in r)
                {
                    int col = columns.FindLastIndex(x => x <= Math.Round(c.Rect.Left) + 2);
                    if (col < 0) col = 0;
                    while (line.ContainsKey(col)) col++;
                    line[col] = TextOf(c.Brick, pages);
                }
                if (line.Values.Any(v => !string.IsNullOrWhiteSpace(v))) grid.Add(line);
            }
            return grid;
        }

        internal static void Text(PrintingSystem ps, string path)
        {
            int pages = ps.Document.PageCount;
            File.WriteAllLines(path, Rows(ps).Select(r => string.Join("\t", r.Select(c => TextOf(c.Brick, pages)))).Where(l => l.Trim().Length > 0), new UTF8Encoding(false));
        }

        internal static void Csv(PrintingSystem ps, string path)
        {
            string Quote(string s) => s.IndexOfAny(new[] { ',', '"', '\r', '\n' }) >= 0 ? "\"" + s.Replace("\"", "\"\"") + "\"" : s;
            var sb = new StringBuilder();
            foreach (var line in Grid(ps))
            {
                int last = line.Keys.Max();
                sb.AppendLine(string.Join(",", Enumerable.Range(0, last + 1).Select(i => Quote(line.TryGetValue(i, out var v) ? v : ""))));
            }
            File.WriteAllText(path, sb.ToString(), new UTF8Encoding(true));
        }

        /// <summary>An XML spreadsheet (SpreadsheetML), which spreadsheet programs open as .xls.</summary>
        internal static void Xls(PrintingSystem ps, string path)
        {
            // This writes the .xls file as SpreadsheetML, an XML text workbook, with every cell
            // typed as a string. DevExpress's XLS export writes a binary Excel 97-2003 workbook
            // instead.
            var sb = new StringBuilder();
            sb.AppendLine("<?xml version=\"1.0\" encoding=\"utf-8\"?>");
            sb.AppendLine("<?mso-application progid=\"Excel.Sheet\"?>");
            sb.AppendLine("<Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">");
            sb.AppendLine($"<Worksheet ss:Name=\"{SecurityElement.Escape(SheetName(ps))}\"><Table>");
            foreach (var line in Grid(ps))
            {
                sb.Append("<Row>");
                foreach (var kv in line)
                    sb.Append($"<Cell ss:Index=\"{kv.Key + 1}\"><Data ss:Type=\"String\">{SecurityElement.Escape(kv.Value ?? "")}</Data></Cell>");
                sb.AppendLine("</Row>");
            }
            sb.AppendLine("</Table></Worksheet></Workbook>");
            File.WriteAllText(path, sb.ToString(), new UTF8Encoding(false));
        }

        static string SheetName(PrintingSystem ps)
        {
            var name = new string((ps.Document.Name ?? "Sheet1").Where(c => "[]*?/\\:".IndexOf(c) < 0).ToArray());
            return name.Length == 0 ? "Sheet1" : name.Length > 31 ? name.Substring(0, 31) : name;
        }

        internal static void Xlsx(PrintingSystem ps, string path)
        {
            using (var package = new ExcelPackage())
            {
                var sheet = package.Workbook.Worksheets.Add(SheetName(ps));
                int r = 1;
                foreach (var line in Grid(ps))
                {
                    foreach (var kv in line) sheet.Cells[r, kv.Key + 1].Value = kv.Value;
                    r++;
                }
                if (File.Exists(path)) File.Delete(path);
                package.SaveAs(new FileInfo(path));
            }
        }

        internal static void Rtf(PrintingSystem ps, string path)
        {
            int pages = ps.Document.PageCount;
            var sb = new StringBuilder();
            sb.Append("{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0\\fswiss Arial;}}\n");
            var header = ps.Document.Header.Select(h => h.Brick).OfType<TextBrick>().Where(t => !(t is PageInfoBrick p && p.PageInfo != PageInfo.None)).ToList();
            foreach (var t in header) sb.Append(RtfRun(t, t.TextOn(1, pages))).Append("\\par\n");
            var doc = ps.Document;
            for (int i = 0; i < doc.PageCount; i++)
            {
                if (i > 0) sb.Append("\\page\n");
                // Only text bricks reach the RTF here, so images, lines, background colours and
                // borders are left out. DevExpress's RTF export keeps images and borders.
                var onPage = doc.ContentOf(doc.Pages[i]).Where(b => b.Brick is TextBrick).OrderBy(b => b.Rect.Top).ThenBy(b => b.Rect.Left).ToList();
                float rowTop = float.NaN;
                bool first = true;
                foreach (var b in onPage)
                {
                    if (float.IsNaN(rowTop) || Math.Abs(b.Rect.Top - rowTop) > 2)
                    {
                        if (!first) sb.Append("\\par\n");
                        rowTop = b.Rect.Top;
                        // Tab stops at the cells' left edges (twips: 15 per pixel).
                        foreach (var x in onPage.Where(o => Math.Abs(o.Rect.Top - rowTop) <= 2 && o.Rect.Left > 1).Select(o => (int)(o.Rect.Left * 15)).Distinct().OrderBy(x => x))
                            sb.Append("\\tx").Append(x);
                        sb.Append(' ');
                        first = false;
                    }
                    else sb.Append("\\tab ");
                    var t = (TextBrick)b.Brick;
                    sb.Append(RtfRun(t, t.TextOn(i + 1, pages)));
                }
                sb.Append("\\par\n");
            }
            sb.Append("}");
            File.WriteAllText(path, sb.ToString(), Encoding.ASCII);
        }

        static string RtfRun(TextBrick t, string text)
        {
            var sb = new StringBuilder("{");
            if (t.Font.Bold) sb.Append("\\b");
            if (t.Font.Italic) sb.Append("\\i");
            if (t.Font.Underline) sb.Append("\\ul");
            sb.Append("\\fs").Append((int)Math.Round(t.Font.SizeInPoints * 2));
            var c = t.ForeColor;
            sb.Append(' ');
            foreach (var ch in text ?? "")
            {
                if (ch == '\\' || ch == '{' || ch == '}') sb.Append('\\').Append(ch);
                else if (ch == '\n') sb.Append("\\line ");
                else if (ch == '\r') { }
                else if (ch == '\t') sb.Append("\\tab ");
                else if (ch > 127) sb.Append("\\u").Append((short)ch).Append('?');
                else sb.Append(ch);
            }
            return sb.Append('}').ToString();
        }

        // ---- PDF ----

        internal static void Pdf(PrintingSystem ps, string path)
        {
            var doc = ps.Document;
            var pdf = new PdfWriter();
            var paper = ps.PageSettings.PaperSize;
            float pw = paper.Width * 0.72f, ph = paper.Height * 0.72f;
            var m = ps.PageSettings.Margins;
            float left = m.Left * 0.96f, top = m.Top * 0.96f;
            var usable = ps.PageSettings.UsablePageSizeInPixels;
            int total = doc.PageCount;
            for (int i = 0; i < total; i++)
            {
                var page = pdf.NewPage(pw, ph);
                float headerHeight = doc.HeaderHeight;
                foreach (var b in doc.Header) page.Brick(b.Brick, left + b.Rect.X, top - headerHeight + b.Rect.Y, b.Rect.Width, b.Rect.Height, 1, i + 1, total);
                foreach (var b in doc.Footer) page.Brick(b.Brick, left + b.Rect.X, top + usable.Height + b.Rect.Y, b.Rect.Width, b.Rect.Height, 1, i + 1, total);
                float k = doc.ScaleFactor;
                foreach (var b in doc.ContentOf(doc.Pages[i]))
                    page.Brick(b.Brick, left + b.Rect.X * k, top + b.Rect.Y * k, b.Rect.Width * k, b.Rect.Height * k, k, i + 1, total);
            }
            pdf.Save(path);
        }

        /// <summary>A minimal PDF: standard Helvetica fonts, lines, rectangles and RGB images.</summary>
        sealed class PdfWriter
        {
            readonly List<byte[]> objects = new List<byte[]>();
            readonly List<PdfPage> pages = new List<PdfPage>();
            internal readonly List<int> Images = new List<int>();

            internal int Add(byte[] body) { objects.Add(body); return objects.Count; }
            internal int Add(string body) => Add(Encoding.ASCII.GetBytes(body));

            internal PdfPage NewPage(float width, float height) { var p = new PdfPage(this, width, height); pages.Add(p); return p; }

            internal void Save(string path)
            {
                // Objects 1-4 are the fonts, then images, then pages; the catalog and page tree come last.
                var fonts = new[] { "Helvetica", "Helvetica-Bold", "Helvetica-Oblique", "Helvetica-BoldOblique" };
                // Text is drawn only in the four standard Helvetica faces, picked by the bold and
                // italic flags, whatever the brick's font family is, and no font is embedded.
                // DevExpress's PDF export uses the document's own fonts and embeds them by
                // default.
                var all = new List<byte[]>();
                foreach (var f in fonts) all.Add(Encoding.ASCII.GetBytes($"<< /Type /Font /Subtype /Type1 /BaseFont /{f} /Encoding /WinAnsiEncoding >>"));
                int imageBase = all.Count;
                all.AddRange(objects);
                int treeId = all.Count + pages.Count * 2 + 1;
                var pageIds = new List<int>();
                string fontRes = "/Font << /F1 1 0 R /F2 2 0 R /F3 3 0 R /F4 4 0 R >>";
                foreach (var p in pages)
                {
                    var content = p.Content();
                    all.Add(Stream(content));
                    int contentId = all.Count;
                    string xobjects = p.UsedImages.Count == 0 ? "" : " /XObject << " + string.Join(" ", p.UsedImages.Select(i => $"/Im{i} {imageBase + i} 0 R")) + " >>";
                    all.Add(Encoding.ASCII.GetBytes(string.Format(CultureInfo.InvariantCulture,
                        "<< /Type /Page /Parent {0} 0 R /MediaBox [0 0 {1:0.##} {2:0.##}] /Resources << {3}{4} >> /Contents {5} 0 R >>", treeId, p.Width, p.Height, fontRes, xobjects, contentId)));
                    pageIds.Add(all.Count);
                }
                all.Add(Encoding.ASCII.GetBytes($"<< /Type /Pages /Kids [{string.Join(" ", pageIds.Select(i => i + " 0 R"))}] /Count {pageIds.Count} >>"));
                all.Add(Encoding.ASCII.GetBytes($"<< /Type /Catalog /Pages {treeId} 0 R >>"));
                int catalog = all.Count;
                using (var fs = new FileStream(path, FileMode.Create, FileAccess.Write))
                {
                    var offsets = new List<long>();
                    void WriteAscii(string s) { var b = Encoding.ASCII.GetBytes(s); fs.Write(b, 0, b.Length); }
                    WriteAscii("%PDF-1.4\n");
                    fs.Write(new byte[] { 0x25, 0xE2, 0xE3, 0xCF, 0xD3, 0x0A }, 0, 6);
                    for (int i = 0; i < all.Count; i++)
                    {
                        offsets.Add(fs.Position);
                        WriteAscii($"{i + 1} 0 obj\n");
                        fs.Write(all[i], 0, all[i].Length);
                        WriteAscii("\nendobj\n");
                    }
                    long xref = fs.Position;
                    WriteAscii($"xref\n0 {all.Count + 1}\n0000000000 65535 f \n");
                    foreach (var o in offsets) WriteAscii(o.ToString("0000000000") + " 00000 n \n");
                    WriteAscii($"trailer\n<< /Size {all.Count + 1} /Root {catalog} 0 R >>\nstartxref\n{xref}\n%%EOF\n");
                }
            }

            internal static byte[] Stream(byte[] data, string extra = "")
            {
                var z = Zlib(data);
                var head = Encoding.ASCII.GetBytes($"<< /Length {z.Length} /Filter /FlateDecode{extra} >>\nstream\n");
                var tail = Encoding.ASCII.GetBytes("\nendstream");
                return head.Concat(z).Concat(tail).ToArray();
            }

            static byte[] Zlib(byte[] data)
            {
                using (var ms = new MemoryStream())
                {
                    ms.WriteByte(0x78); ms.WriteByte(0x9C);
                    using (var d = new DeflateStream(ms, CompressionMode.Compress, true)) d.Write(data, 0, data.Length);
                    uint a = 1, b = 0;
                    foreach (var x in data) { a = (a + x) % 65521; b = (b + a) % 65521; }
                    uint adler = (b << 16) | a;
                    ms.WriteByte((byte)(adler >> 24)); ms.WriteByte((byte)(adler >> 16)); ms.WriteByte((byte)(adler >> 8)); ms.WriteByte((byte)adler);
                    return ms.ToArray();
                }
            }
        }

        sealed class PdfPage
        {
            static readonly Graphics measure = Graphics.FromImage(new Bitmap(1, 1));
            readonly PdfWriter pdf;
            readonly StringBuilder ops = new StringBuilder();
            internal readonly List<int> UsedImages = new List<int>();
            internal PdfPage(PdfWriter pdf, float width, float height) { this.pdf = pdf; Width = width; Height = height; }
            internal float Width { get; }
            internal float Height { get; }
            internal byte[] Content() => Encoding.GetEncoding("ISO-8859-1").GetBytes(ops.ToString());

            // Pixels (1/96 inch, y down) to points (1/72 inch, y up).
            float X(float px) => px * 0.75f;
            float Y(float py) => Height - py * 0.75f;
            void Op(string format, params object[] args) => ops.AppendFormat(CultureInfo.InvariantCulture, format, args).Append('\n');
            static string Rgb(Color c) => string.Format(CultureInfo.InvariantCulture, "{0:0.###} {1:0.###} {2:0.###}", c.R / 255f, c.G / 255f, c.B / 255f);

            internal void Brick(Brick brick, float x, float y, float w, float h, float scale, int page, int pages)
            {
                if (brick is LineBrick line)
                {
                    float dx = x - line.Rect.X * scale, dy = y - line.Rect.Y * scale;
                    Op("{0} RG {1:0.##} w {2:0.##} {3:0.##} m {4:0.##} {5:0.##} l S", Rgb(line.ForeColor), line.LineWidth * 0.75f * scale,
                        X(dx + line.Start.X * scale), Y(dy + line.Start.Y * scale), X(dx + line.End.X * scale), Y(dy + line.End.Y * scale));
                    return;
                }
                if (brick.BackColor.A > 0) Op("{0} rg {1:0.##} {2:0.##} {3:0.##} {4:0.##} re f", Rgb(brick.BackColor), X(x), Y(y + h), w * 0.75f, h * 0.75f);
                if (brick is ImageBrick ib && ib.Image != null) Image(ib, x, y, w, h, scale);
                if (brick is TextBrick tb) Text(tb, tb.TextOn(page, pages), x, y, w, h, scale);
                if (brick.Sides != BorderSide.None)
                {
                    Op("{0} RG {1:0.##} w", Rgb(brick.BorderColor), brick.BorderWidth * 0.75f * scale);
                    if ((brick.Sides & BorderSide.Top) != 0) Op("{0:0.##} {1:0.##} m {2:0.##} {1:0.##} l S", X(x), Y(y), X(x + w));
                    if ((brick.Sides & BorderSide.Bottom) != 0) Op("{0:0.##} {1:0.##} m {2:0.##} {1:0.##} l S", X(x), Y(y + h), X(x + w));
                    if ((brick.Sides & BorderSide.Left) != 0) Op("{0:0.##} {1:0.##} m {0:0.##} {2:0.##} l S", X(x), Y(y), Y(y + h));
                    if ((brick.Sides & BorderSide.Right) != 0) Op("{0:0.##} {1:0.##} m {0:0.##} {2:0.##} l S", X(x + w), Y(y), Y(y + h));
                }
            }

            void Text(TextBrick t, string text, float x, float y, float w, float h, float scale)
            {
                if (string.IsNullOrEmpty(text)) return;
                var font = t.Font;
                float lineHeight, ascent;
                var lines = new List<(string Text, float Width)>();
                using (var f = t.LayoutFormat())
                lock (measure)
                {
                    measure.PageUnit = GraphicsUnit.Pixel;
                    lineHeight = font.GetHeight(96f);
                    ascent = lineHeight * font.FontFamily.GetCellAscent(font.Style) / Math.Max(1, font.FontFamily.GetLineSpacing(font.Style));
                    float room = w / scale;
                    bool wrap = (f.FormatFlags & StringFormatFlags.NoWrap) == 0;
                    foreach (var para in text.Replace("\r", "").Split('\n'))
                    {
                        string current = "";
                        foreach (var word in para.Split(' '))
                        {
                            string next = current.Length == 0 ? word : current + " " + word;
                            if (wrap && current.Length > 0 && measure.MeasureString(next, font).Width > room) { lines.Add((current, 0)); current = word; }
                            else current = next;
                        }
                        lines.Add((current, 0));
                    }
                    for (int i = 0; i < lines.Count; i++) lines[i] = (lines[i].Text, measure.MeasureString(lines[i].Text, font, int.MaxValue, StringFormat.GenericTypographic).Width);
                    float block = lines.Count * lineHeight * scale;
                    float top = f.LineAlignment == StringAlignment.Center ? y + (h - block) / 2 : f.LineAlignment == StringAlignment.Far ? y + h - block : y;
                    int fontNo = 1 + (font.Bold ? 1 : 0) + (font.Italic ? 2 : 0);
                    Op("{0} rg", Rgb(t.ForeColor));
                    for (int i = 0; i < lines.Count; i++)
                    {
                        float lw = lines[i].Width * scale;
                        float lx = f.Alignment == StringAlignment.Center ? x + (w - lw) / 2 : f.Alignment == StringAlignment.Far ? x + w - lw : x + 2 * scale;
                        float baseline = top + (i * lineHeight + ascent) * scale;
                        if (baseline > y + h + lineHeight * scale) break;
                        Op("BT /F{0} {1:0.##} Tf {2:0.##} {3:0.##} Td ({4}) Tj ET", fontNo, font.SizeInPoints * scale, X(lx), Y(baseline), Escape(lines[i].Text));
                    }
                }
            }

            static string Escape(string s)
            {
                // Characters above 255 come out as '?' and control characters as spaces, because
                // the stub has only the WinAnsi-encoded standard fonts. DevExpress embeds fonts,
                // so such text keeps its characters.
                var sb = new StringBuilder();
                foreach (var c in s)
                {
                    if (c == '(' || c == ')' || c == '\\') sb.Append('\\').Append(c);
                    else if (c < 32) sb.Append(' ');
                    else sb.Append(c < 256 ? c : '?');
                }
                return sb.ToString();
            }

            void Image(ImageBrick ib, float x, float y, float w, float h, float scale)
            {
                var r = ib.ImageRect(new RectangleF(0, 0, w / scale, h / scale));
                float ix = x + r.X * scale, iy = y + r.Y * scale, iw = r.Width * scale, ih = r.Height * scale;
                if (iw < 1 || ih < 1) return;
                int pw = (int)Math.Min(3000, Math.Ceiling(iw * 2)), ph = (int)Math.Min(3000, Math.Ceiling(ih * 2));
                var rgb = new byte[pw * ph * 3];
                using (var bmp = new Bitmap(pw, ph, PixelFormat.Format24bppRgb))
                {
                    using (var g = Graphics.FromImage(bmp)) { g.Clear(Color.White); g.DrawImage(ib.Image, 0, 0, pw, ph); }
                    var data = bmp.LockBits(new Rectangle(0, 0, pw, ph), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
                    var buf = new byte[data.Stride * ph];
                    System.Runtime.InteropServices.Marshal.Copy(data.Scan0, buf, 0, buf.Length);
                    bmp.UnlockBits(data);
                    for (int row = 0; row < ph; row++)
                        for (int col = 0; col < pw; col++)
                        {
                            int s = row * data.Stride + col * 3, o = (row * pw + col) * 3;
                            rgb[o] = buf[s + 2]; rgb[o + 1] = buf[s + 1]; rgb[o + 2] = buf[s];
                        }
                }
                int id = pdf.Add(PdfWriter.Stream(rgb, $" /Type /XObject /Subtype /Image /Width {pw} /Height {ph} /ColorSpace /DeviceRGB /BitsPerComponent 8"));
                UsedImages.Add(id);
                var ops2 = string.Format(CultureInfo.InvariantCulture, "q {0:0.##} 0 0 {1:0.##} {2:0.##} {3:0.##} cm /Im{4} Do Q", iw * 0.75f, ih * 0.75f, X(ix), Y(iy + ih), id);
                ops.Append(ops2).Append('\n');
            }
        }
    }
}
