// Stand-in for DevExpress (no registry serves it): the chart control as the inverter log uses it, written from
// the callers. Series take points directly or from the chart's DataTable (filtered, summed per argument) and are
// drawn with GDI+ as lines, step lines, areas or side-by-side bars.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraCharts
{
    public enum ScaleType { Qualitative, Numerical, DateTime, Auto }
    public enum DataFilterCondition { Equal, NotEqual, GreaterThan, GreaterThanOrEqual, LessThan, LessThanOrEqual }
    public enum PaletteScaleMode { Repeat, Extrapolate }
    public enum SeriesSelectionMode { Series, Point, Argument }

    public class ChartTitle
    {
        public string Text { get; set; } = "";
        internal Font Font { get; } = new Font(FontFamily.GenericSansSerif, 12);
    }

    public class ChartTitleCollection : System.Collections.ObjectModel.Collection<ChartTitle>
    {
        public void AddRange(ChartTitle[] titles) { foreach (var t in titles) Add(t); }
    }

    public class PaletteEntry
    {
        public PaletteEntry(Color color, Color color2) { Color = color; Color2 = color2; }
        public Color Color { get; set; }
        public Color Color2 { get; set; }
    }

    public class Palette
    {
        public Palette(string name, PaletteScaleMode scaleMode, PaletteEntry[] entries) { Name = name; ScaleMode = scaleMode; Entries.AddRange(entries ?? new PaletteEntry[0]); }
        public string Name { get; }
        public PaletteScaleMode ScaleMode { get; set; }
        internal List<PaletteEntry> Entries { get; } = new List<PaletteEntry>();
    }

    public class PaletteRepository : Dictionary<string, Palette>
    {
        public new void Add(string name, Palette palette) => this[name] = palette;
    }

    /// <summary>Keeps rows whose column compares to a value as the condition says.</summary>
    public class DataFilter
    {
        public DataFilter(string columnName, string dataType, DataFilterCondition condition, object value) { ColumnName = columnName; DataType = dataType; Condition = condition; Value = value; }
        public string ColumnName { get; set; }
        public string DataType { get; set; }
        public DataFilterCondition Condition { get; set; }
        public object Value { get; set; }

        internal bool Accepts(DataRow row)
        {
            if (string.IsNullOrEmpty(ColumnName) || !row.Table.Columns.Contains(ColumnName)) return true;
            var v = row[ColumnName];
            if (v == null || v == DBNull.Value) return false;
            int c;
            try { c = Comparer<object>.Default.Compare(v, Convert.ChangeType(Value, v.GetType(), CultureInfo.InvariantCulture)); }
            catch (Exception) { c = string.CompareOrdinal(Convert.ToString(v, CultureInfo.InvariantCulture), Convert.ToString(Value, CultureInfo.InvariantCulture)); }
            switch (Condition)
            {
                case DataFilterCondition.Equal: return c == 0;
                case DataFilterCondition.NotEqual: return c != 0;
                case DataFilterCondition.GreaterThan: return c > 0;
                case DataFilterCondition.GreaterThanOrEqual: return c >= 0;
                case DataFilterCondition.LessThan: return c < 0;
                default: return c <= 0;
            }
        }
    }

    public class DataFilterCollection : System.Collections.ObjectModel.Collection<DataFilter>
    {
        public void ClearAndAddRange(DataFilter[] filters) { Clear(); foreach (var f in filters) Add(f); }
    }

    public class SeriesPoint
    {
        public SeriesPoint(object argument, params double[] values) { Argument = argument; Values = values ?? new double[0]; }
        public object Argument { get; set; }
        public double[] Values { get; set; }
    }

    public class SeriesPointCollection : System.Collections.ObjectModel.Collection<SeriesPoint> { }

    /// <summary>Labels of a series' points.</summary>
    public abstract class SeriesLabelBase : ISupportInitialize
    {
        public DefaultBoolean LineVisibility { get; set; } = DefaultBoolean.Default;
        public string TextPattern { get; set; } = "{V}";
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class PointSeriesLabel : SeriesLabelBase { }
    public class SideBySideBarSeriesLabel : SeriesLabelBase { }

    /// <summary>How a series is drawn.</summary>
    public abstract class SeriesViewBase : ISupportInitialize
    {
        public Color Color { get; set; } = Color.Empty;
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class LineSeriesView : SeriesViewBase { }
    public class StepLineSeriesView : LineSeriesView { }
    public class AreaSeriesView : SeriesViewBase { }
    public class SideBySideBarSeriesView : SeriesViewBase { }

    public class Series : ISupportInitialize
    {
        public string Name { get; set; } = "";
        public bool Visible { get; set; } = true;
        public string ArgumentDataMember { get; set; } = "";
        /// <summary>
        /// The stub never reads ArgumentScaleType: OnPaint works out the scale from the arguments
        /// themselves (dates, then text, then numbers). DevExpress uses the scale type that is set.
        /// </summary>
        public ScaleType ArgumentScaleType { get; set; } = ScaleType.Auto;
        /// <summary>A summary of rows with the same argument, as "SUM([Column])" (also MAX, MIN, AVERAGE, COUNT).</summary>
        public string SummaryFunction { get; set; } = "";
        public DataFilterCollection DataFilters { get; } = new DataFilterCollection();
        public SeriesLabelBase Label { get; set; } = new PointSeriesLabel();
        public SeriesViewBase View { get; set; } = new SideBySideBarSeriesView();
        public SeriesPointCollection Points { get; } = new SeriesPointCollection();
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Makes the points from a table: rows kept by the filters, grouped by argument and summarised.</summary>
        internal void Bind(DataTable table)
        {
            if (table == null || string.IsNullOrEmpty(ArgumentDataMember) || !table.Columns.Contains(ArgumentDataMember)) return;
            var rows = table.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted && r[ArgumentDataMember] != DBNull.Value && DataFilters.All(f => f.Accepts(r))).ToList();
            Points.Clear();
            var m = Regex.Match(SummaryFunction ?? "", @"^\s*(\w+)\s*\(\s*\[?([^\]\)]*)\]?\s*\)\s*$");
            // When SummaryFunction does not match the pattern, the points are cleared and none are
            // added, so such a bound series draws nothing in this stub. DevExpress makes one point
            // per row from the series' value data members.
            if (m.Success)
            {
                string fn = m.Groups[1].Value.ToUpperInvariant(), col = m.Groups[2].Value;
                foreach (var g in rows.GroupBy(r => r[ArgumentDataMember]).OrderBy(g => g.Key))
                {
                    var values = table.Columns.Contains(col) ? g.Where(r => r[col] != DBNull.Value).Select(r => Convert.ToDouble(r[col], CultureInfo.InvariantCulture)).ToList() : new List<double>();
                    double v = fn == "MAX" ? (values.Count > 0 ? values.Max() : 0) : fn == "MIN" ? (values.Count > 0 ? values.Min() : 0)
                        : fn == "AVERAGE" || fn == "AVG" ? (values.Count > 0 ? values.Average() : 0) : fn == "COUNT" ? g.Count() : values.Sum();
                    Points.Add(new SeriesPoint(g.Key, v));
                }
            }
        }
    }

    public class SeriesCollection : System.Collections.ObjectModel.Collection<Series>
    {
        public Series this[string name] => this.FirstOrDefault(s => s.Name == name);
    }

    public class AxisLabel
    {
        public int Angle { get; set; }
        public DefaultBoolean EnableAntialiasing { get; set; } = DefaultBoolean.Default;
        public string TextPattern { get; set; } = "";
        internal Font Font { get; } = new Font(FontFamily.GenericSansSerif, 8);
    }

    public class AxisTitle
    {
        public string Text { get; set; } = "";
    }

    public class Axis
    {
        public AxisLabel Label { get; } = new AxisLabel();
        public AxisTitle Title { get; } = new AxisTitle();
        public string VisibleInPanesSerializable { get; set; } = "-1";
    }

    public class Diagram : ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class XYDiagram : Diagram
    {
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
    }

    public class Legend
    {
        /// <summary>
        /// This stub never draws a legend, whatever Visibility holds. DevExpress draws one unless
        /// it is hidden.
        /// </summary>
        public DefaultBoolean Visibility { get; set; } = DefaultBoolean.Default;
    }

    public class BorderOptions
    {
        public Color Color { get; set; } = Color.Gray;
        public DefaultBoolean Visibility { get; set; } = DefaultBoolean.Default;
    }

    public class DrawOptions
    {
        public Color Color { get; set; }
    }

    public class CustomDrawSeriesEventArgs : EventArgs
    {
        internal CustomDrawSeriesEventArgs(Series series, DrawOptions options) { Series = series; SeriesDrawOptions = options; }
        public Series Series { get; }
        public DrawOptions SeriesDrawOptions { get; }
    }

    public class CustomDrawSeriesPointEventArgs : CustomDrawSeriesEventArgs
    {
        internal CustomDrawSeriesPointEventArgs(Series series, SeriesPoint point, DrawOptions options) : base(series, options) { SeriesPoint = point; }
        public SeriesPoint SeriesPoint { get; }
    }

    public delegate void CustomDrawSeriesEventHandler(object sender, CustomDrawSeriesEventArgs e);
    public delegate void CustomDrawSeriesPointEventHandler(object sender, CustomDrawSeriesPointEventArgs e);

    public class ChartHitInfo
    {
        internal ChartHitInfo(Series series, SeriesPoint point) { Series = series; SeriesPoint = point; }
        public Series Series { get; }
        public SeriesPoint SeriesPoint { get; }
        public bool InSeries => Series != null;
    }

    /// <summary>Draws its series in an XY diagram with titles and axis labels.</summary>
    public class ChartControl : System.Windows.Forms.Control, ISupportInitialize
    {
        static readonly Color[] DefaultColors = { Color.FromArgb(79, 129, 189), Color.FromArgb(192, 80, 77), Color.FromArgb(155, 187, 89), Color.FromArgb(128, 100, 162), Color.FromArgb(75, 172, 198), Color.FromArgb(247, 150, 70) };
        object dataSource;
        readonly List<(Series Series, SeriesPoint Point, RectangleF Hit)> hits = new List<(Series, SeriesPoint, RectangleF)>();

        public ChartControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = Color.White;
        }

        public event CustomDrawSeriesEventHandler CustomDrawSeries;
        public event CustomDrawSeriesPointEventHandler CustomDrawSeriesPoint;

        public BorderOptions BorderOptions { get; } = new BorderOptions();
        /// <summary>
        /// Stored only; nothing in this stub reads it.
        /// </summary>
        public bool CacheToMemory { get; set; }
        public Diagram Diagram { get; set; } = new XYDiagram();
        public Legend Legend { get; } = new Legend();
        public string PaletteName { get; set; } = "";
        public PaletteRepository PaletteRepository { get; } = new PaletteRepository();
        /// <summary>
        /// Stored only; this stub has no selection, so clicks select nothing. DevExpress selects
        /// series, points or arguments as this mode says.
        /// </summary>
        public SeriesSelectionMode SeriesSelectionMode { get; set; }
        public SeriesCollection Series { get; } = new SeriesCollection();
        public Series[] SeriesSerializable { get => Series.ToArray(); set { Series.Clear(); foreach (var s in value ?? new Series[0]) Series.Add(s); } }
        public Series SeriesTemplate { get; } = new Series();
        /// <summary>
        /// Ignored here: bars of one argument share 80% of the smallest argument gap and touch each
        /// other. DevExpress keeps this many pixels between side-by-side bars.
        /// </summary>
        public int SideBySideBarDistanceFixed { get; set; } = 1;
        public ChartTitleCollection Titles { get; } = new ChartTitleCollection();

        /// <summary>A DataTable (or DataView) whose rows the series with an ArgumentDataMember are made from.</summary>
        public object DataSource { get => dataSource; set { dataSource = value; RefreshData(); } }

        /// <summary>
        /// BeginInit does nothing and EndInit only repaints, so changes made between them take
        /// effect at once. DevExpress holds back updates until EndInit.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() => Invalidate();

        /// <summary>Makes the bound series' points again from the data source and redraws.</summary>
        public void RefreshData()
        {
            var table = dataSource as DataTable ?? (dataSource as DataView)?.ToTable();
            if (table != null) foreach (var s in Series) s.Bind(table);
            Invalidate();
        }

        /// <summary>
        /// Only drawn points and bars are found here; a click anywhere else gives a hit info with
        /// no series. DevExpress also reports axes, titles, the legend and the diagram.
        /// </summary>
        public ChartHitInfo CalcHitInfo(Point point)
        {
            foreach (var h in hits) if (h.Hit.Contains(point)) return new ChartHitInfo(h.Series, h.Point);
            return new ChartHitInfo(null, null);
        }

        Color ColorOf(Series s, int index)
        {
            if (s.View != null && !s.View.Color.IsEmpty) return s.View.Color;
            // Only the first colour of each palette entry is used, and entries repeat by index
            // whatever the palette's ScaleMode is. DevExpress uses the second colour for gradient
            // fills and makes new colours when the mode is Extrapolate.
            if (PaletteRepository.TryGetValue(PaletteName ?? "", out var p) && p.Entries.Count > 0) return p.Entries[index % p.Entries.Count].Color;
            return DefaultColors[index % DefaultColors.Length];
        }

        static double ToNumber(object v, bool isDate)
        {
            if (v is DateTime d) return d.ToOADate();
            try { return Convert.ToDouble(v, CultureInfo.InvariantCulture); } catch (Exception) { return 0; }
        }

        /// <summary>Text from a pattern such as "{V:N0} kWh" or "{A:d}".</summary>
        static string Format(string pattern, object argument, double value)
        {
            if (string.IsNullOrEmpty(pattern)) pattern = "{V}";
            return Regex.Replace(pattern, @"\{([AV])(?::([^}]*))?\}", m =>
            {
                object v = m.Groups[1].Value == "A" ? argument : value;
                string f = m.Groups[2].Success ? m.Groups[2].Value : null;
                return v is IFormattable fm && f != null ? fm.ToString(f, CultureInfo.CurrentCulture) : Convert.ToString(v, CultureInfo.CurrentCulture);
            });
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            hits.Clear();
            var area = new RectangleF(0, 0, Width - 1, Height - 1);
            if (BorderOptions.Visibility != DefaultBoolean.False) using (var p = new Pen(BorderOptions.Color)) g.DrawRectangle(p, 0, 0, Width - 1, Height - 1);
            float top = 4;
            foreach (var t in Titles.Where(t => !string.IsNullOrEmpty(t.Text)))
            {
                var size = g.MeasureString(t.Text, t.Font);
                g.DrawString(t.Text, t.Font, Brushes.Black, (Width - size.Width) / 2, top);
                top += size.Height + 2;
            }
            var series = Series.Where(s => s.Visible && s.Points.Count > 0).ToList();
            var xy = Diagram as XYDiagram ?? new XYDiagram();
            var points = series.SelectMany(s => s.Points).ToList();
            if (points.Count == 0) return;

            bool dates = points.Any(p => p.Argument is DateTime);
            bool qualitative = !dates && points.Any(p => !(p.Argument is IConvertible) || p.Argument is string);
            var categories = qualitative ? points.Select(p => Convert.ToString(p.Argument)).Distinct().ToList() : null;
            double X(object a) => qualitative ? categories.IndexOf(Convert.ToString(a)) : ToNumber(a, dates);
            double xmin = points.Min(p => X(p.Argument)), xmax = points.Max(p => X(p.Argument));
            bool bars = series.Any(s => s.View is SideBySideBarSeriesView);
            if (bars || qualitative || xmax == xmin)
            {
                double step = qualitative ? 1 : Steps(points.Select(p => X(p.Argument)));
                xmin -= step / 2; xmax += step / 2;
            }
            double ymax = Math.Max(0, points.Max(p => p.Values.Length > 0 ? p.Values[0] : 0)), ymin = Math.Min(0, points.Min(p => p.Values.Length > 0 ? p.Values[0] : 0));
            if (ymax == ymin) ymax = ymin + 1;
            ymax = ymin + Nice((ymax - ymin) * 1.05 / 5) * 5;

            var font = xy.AxisY.Label.Font;
            float yLabelWidth = Enumerable.Range(0, 6).Select(i => g.MeasureString(Format(xy.AxisY.Label.TextPattern, null, ymin + (ymax - ymin) * i / 5), font).Width).Max();
            float xLabelHeight = 40;
            var plot = RectangleF.FromLTRB(area.Left + yLabelWidth + 8, top + 6, area.Right - 10, area.Bottom - xLabelHeight);
            if (plot.Width < 10 || plot.Height < 10) return;
            float PX(double x) => (float)(plot.Left + (x - xmin) / (xmax - xmin) * plot.Width);
            float PY(double y) => (float)(plot.Bottom - (y - ymin) / (ymax - ymin) * plot.Height);

            using (var axisPen = new Pen(Color.Gray))
            using (var gridPen = new Pen(Color.Gainsboro))
            using (var text = new SolidBrush(Color.Black))
            {
                for (int i = 0; i <= 5; i++)
                {
                    double v = ymin + (ymax - ymin) * i / 5;
                    float y = PY(v);
                    g.DrawLine(gridPen, plot.Left, y, plot.Right, y);
                    var s = Format(xy.AxisY.Label.TextPattern, null, v);
                    g.DrawString(s, font, text, plot.Left - g.MeasureString(s, font).Width - 4, y - font.Height / 2f);
                }
                g.DrawLine(axisPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom);
                g.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom);
                var args = points.Select(p => p.Argument).GroupBy(a => X(a)).Select(gr => gr.First()).OrderBy(a => X(a)).ToList();
                var xPattern = string.IsNullOrEmpty(xy.AxisX.Label.TextPattern) ? "{A}" : xy.AxisX.Label.TextPattern;
                var sample = args.Count == 0 ? SizeF.Empty : g.MeasureString(Format(xPattern, args[0], 0), xy.AxisX.Label.Font);
                double angle = xy.AxisX.Label.Angle * Math.PI / 180;
                double extent = Math.Abs(sample.Width * Math.Cos(angle)) + Math.Abs(sample.Height * Math.Sin(angle)) + 8;
                int every = Math.Max(1, (int)Math.Ceiling(args.Count * extent / Math.Max(1, plot.Width)));
                for (int i = 0; i < args.Count; i += every)
                {
                    float x = PX(X(args[i]));
                    if (x < plot.Left - 1 || x > plot.Right + 1) continue;
                    var s = Format(xPattern, args[i], 0);
                    var state = g.Save();
                    g.TranslateTransform(x, plot.Bottom + 4);
                    g.RotateTransform(xy.AxisX.Label.Angle);
                    var size = g.MeasureString(s, xy.AxisX.Label.Font);
                    g.DrawString(s, xy.AxisX.Label.Font, text, xy.AxisX.Label.Angle == 0 ? -size.Width / 2 : xy.AxisX.Label.Angle > 180 ? -size.Width : 0, 0);
                    g.Restore(state);
                }
            }

            g.SetClip(RectangleF.Inflate(plot, 1, 1));
            var barSeries = series.Where(s => s.View is SideBySideBarSeriesView).ToList();
            double slot = barSeries.Count == 0 ? 0 : Steps(points.Select(p => X(p.Argument))) * 0.8;
            for (int si = 0; si < series.Count; si++)
            {
                var s = series[si];
                var options = new DrawOptions { Color = ColorOf(s, Series.IndexOf(s)) };
                CustomDrawSeries?.Invoke(this, new CustomDrawSeriesEventArgs(s, options));
                var pts = s.Points.OrderBy(p => X(p.Argument)).ToList();
                var screen = pts.Select(p => new PointF(PX(X(p.Argument)), PY(p.Values.Length > 0 ? p.Values[0] : 0))).ToList();
                if (s.View is SideBySideBarSeriesView)
                {
                    int bi = barSeries.IndexOf(s);
                    float width = (float)(slot / barSeries.Count / (xmax - xmin) * plot.Width);
                    for (int i = 0; i < pts.Count; i++)
                    {
                        var po = new DrawOptions { Color = options.Color };
                        CustomDrawSeriesPoint?.Invoke(this, new CustomDrawSeriesPointEventArgs(s, pts[i], po));
                        float left = PX(X(pts[i].Argument) - slot / 2) + bi * width, zero = PY(0);
                        var r = RectangleF.FromLTRB(left, Math.Min(screen[i].Y, zero), left + Math.Max(1, width - 1), Math.Max(screen[i].Y, zero));
                        using (var b = new SolidBrush(po.Color)) g.FillRectangle(b, r);
                        hits.Add((s, pts[i], r));
                    }
                    continue;
                }
                var line = new List<PointF>();
                for (int i = 0; i < screen.Count; i++)
                {
                    if (s.View is StepLineSeriesView && i > 0) line.Add(new PointF(screen[i].X, screen[i - 1].Y));
                    line.Add(screen[i]);
                }
                if (s.View is AreaSeriesView && line.Count > 1)
                {
                    var poly = new List<PointF>(line) { new PointF(line.Last().X, PY(0)), new PointF(line[0].X, PY(0)) };
                    using (var b = new SolidBrush(Color.FromArgb(160, options.Color))) g.FillPolygon(b, poly.ToArray());
                }
                using (var pen = new Pen(options.Color, 2))
                    if (line.Count > 1) g.DrawLines(pen, line.ToArray());
                for (int i = 0; i < pts.Count; i++)
                {
                    var po = new DrawOptions { Color = options.Color };
                    CustomDrawSeriesPoint?.Invoke(this, new CustomDrawSeriesPointEventArgs(s, pts[i], po));
                    if (!(s.View is AreaSeriesView)) using (var b = new SolidBrush(po.Color)) g.FillEllipse(b, screen[i].X - 3, screen[i].Y - 3, 6, 6);
                    hits.Add((s, pts[i], new RectangleF(screen[i].X - 5, screen[i].Y - 5, 10, 10)));
                }
            }
            g.ResetClip();
        }

        /// <summary>The smallest of 1, 2 or 5 times a power of ten that is at least the value.</summary>
        static double Nice(double value)
        {
            if (value <= 0) return 1;
            double p = Math.Pow(10, Math.Floor(Math.Log10(value)));
            foreach (var m in new[] { 1, 2, 5, 10 }) if (m * p >= value) return m * p;
            return 10 * p;
        }

        /// <summary>The smallest gap between neighbouring arguments (1 when there is one).</summary>
        static double Steps(IEnumerable<double> xs)
        {
            var sorted = xs.Distinct().OrderBy(x => x).ToList();
            double step = double.MaxValue;
            for (int i = 1; i < sorted.Count; i++) step = Math.Min(step, sorted[i] - sorted[i - 1]);
            return step == double.MaxValue || step <= 0 ? 1 : step;
        }
    }
}
