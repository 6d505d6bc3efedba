// Stand-in for the Nevron chart library, written only from this project's callers
// (src/SollaTra.lib/ExportGraph.vb and src/MeldeVel/frmMain*.vb), not from the maker's API.
// This file: the chart, its axes and its line series. It keeps their data and paints plain lines
// with GDI+.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Globalization;
using Nevron.Dom;
using Nevron.GraphicsCore;

namespace Nevron.Chart
{
    public enum SeriesType { Line }

    /// <summary>Bottom, Left and Right are other names for PrimaryX, PrimaryY and SecondaryY.</summary>
    public enum StandardAxis { PrimaryX, PrimaryY, SecondaryY, Bottom = PrimaryX, Left = PrimaryY, Right = SecondaryY }

    public enum MultiLineMode { Series }
    public enum DataSeriesMask { XValues, YValues }
    public enum CursorType { Default, Hand }

    /// <summary>frmMain only creates one.</summary>
    public class NDataPoint { }

    /// <summary>The values of a series; ValueFormatter turns one into text.</summary>
    public class NDataSeries : List<double>
    {
        public NNumericValueFormatter ValueFormatter { get; set; } = new NNumericValueFormatter("G");
    }

    /// <summary>Tags by number; a number never added reads as Nothing.</summary>
    public class NTagCollection
    {
        readonly Dictionary<int, string> tags = new Dictionary<int, string>();
        public void Add(int key, string value) { tags[key] = value; }
        public string this[int key] { get { string v; return tags.TryGetValue(key, out v) ? v : null; } }
    }

    public class NStrokeStyle
    {
        public Color Color { get; set; } = Color.Black;
        public NLength Width { get; set; } = new NLength(1, NGraphicsUnit.Pixel);
    }

    public class NDataLabelStyle { public bool Visible { get; set; } }
    public class NCursor { public CursorType Type { get; set; } }
    public class NInteractivityStyle { public NCursor Cursor { get; } = new NCursor(); }

    /// <summary>A line through the Values, each against its XValues entry or, without those, its index.</summary>
    public class NLineSeries
    {
        readonly bool[] onAxis = { true, true, false };
        public NDataSeries Values { get; } = new NDataSeries();
        public NDataSeries XValues { get; } = new NDataSeries();
        public string Name { get; set; }
        public bool Visible { get; set; } = true;
        public int Id { get; set; }
        public NTagCollection Tags { get; } = new NTagCollection();
        public NStrokeStyle BorderStyle { get; } = new NStrokeStyle();
        public NColorFillStyle FillStyle { get; set; }
        public NDataLabelStyle DataLabelStyle { get; } = new NDataLabelStyle();
        public NInteractivityStyle InteractivityStyle { get; } = new NInteractivityStyle();
        public MultiLineMode MultiLineMode { get; set; }

        public void DisplayOnAxis(StandardAxis axis, bool display) { onAxis[(int)axis] = display; }
        public void ClearDataPoints() { Values.Clear(); XValues.Clear(); }

        /// <summary>The secondary Y axis only when shown there and not on the primary one.</summary>
        internal StandardAxis YAxis { get { return onAxis[1] || !onAxis[2] ? StandardAxis.PrimaryY : StandardAxis.SecondaryY; } }
        internal double X(int i) { return XValues.Count == Values.Count ? XValues[i] : i; }
    }

    public class NSeriesCollection : List<NLineSeries>
    {
        public NLineSeries Add(SeriesType type) { var s = new NLineSeries(); Add(s); return s; }
    }

    /// <summary>Series filled together from a table, the n-th added from the n-th column named.</summary>
    public class NDataSeriesCollection
    {
        readonly List<NDataSeries> series = new List<NDataSeries>();
        /// <summary>The mask names the series' role; the column order given to FillFromDataTable follows the order of Add.</summary>
        public void Add(NDataSeries values, DataSeriesMask mask) { series.Add(values); }

        /// <summary>Replaces the series' values with the columns' text read as numbers (NaN where it is none).</summary>
        public void FillFromDataTable(DataTable table, string[] columns)
        {
            for (int i = 0; i < series.Count && i < columns.Length; i++)
            {
                series[i].Clear();
                foreach (DataRow row in table.Rows)
                {
                    double v;
                    series[i].Add(double.TryParse(Convert.ToString(row[columns[i]]), NumberStyles.Float, CultureInfo.CurrentCulture, out v) ? v : double.NaN);
                }
            }
        }
    }

    /// <summary>X-axis ticks and labels, counted in data points.</summary>
    public class NDimensionScale
    {
        public bool AutoLabels { get; set; } = true;
        public int NumberOfDataPointsBetweenLabels { get; set; } = 1;
        public int NumberOfDataPointsBetweenTicks { get; set; } = 1;
        public bool DisplayDataPointsBetweenTicks { get; set; }
        public int MinorTickCount { get; set; }
    }

    public class NAxis
    {
        readonly NChart chart;
        readonly StandardAxis id;
        internal NAxis(NChart chart, StandardAxis id) { this.chart = chart; this.id = id; }

        /// <summary>Bottom axis text, label n at data point n * NumberOfDataPointsBetweenLabels (when AutoLabels is off).</summary>
        public List<string> Labels { get; } = new List<string>();
        public NDimensionScale DimensionScale { get; } = new NDimensionScale();
        public string Title { get; set; }
        /// <summary>The range shown; NaN (the default) fits that end to the data on this axis.</summary>
        public double Min { get; set; } = double.NaN;
        public double Max { get; set; } = double.NaN;
        /// <summary>The range actually shown.</summary>
        public double ViewMin { get { return View()[0]; } }
        public double ViewMax { get { return View()[1]; } }

        internal double[] View()
        {
            double lo = Min, hi = Max, dlo = double.MaxValue, dhi = double.MinValue;
            if (double.IsNaN(lo) || double.IsNaN(hi))
            {
                foreach (var s in chart.Series)
                    if (s.Visible && (id == StandardAxis.PrimaryX || s.YAxis == id))
                        for (int i = 0; i < s.Values.Count; i++)
                        {
                            double v = id == StandardAxis.PrimaryX ? s.X(i) : s.Values[i];
                            if (!double.IsNaN(v)) { dlo = Math.Min(dlo, v); dhi = Math.Max(dhi, v); }
                        }
                if (dlo > dhi) { dlo = 0; dhi = 1; }
                if (double.IsNaN(lo)) lo = dlo;
                if (double.IsNaN(hi)) hi = dhi;
            }
            if (hi <= lo) { lo -= 0.5; hi = lo + 1; }
            return new[] { lo, hi };
        }
    }

    /// <summary>The chart: line series on a bottom axis and a left (primary) and right (secondary) Y axis.</summary>
    public class NChart
    {
        readonly NAxis[] axes;
        internal NChart() { axes = new[] { new NAxis(this, StandardAxis.PrimaryX), new NAxis(this, StandardAxis.PrimaryY), new NAxis(this, StandardAxis.SecondaryY) }; }

        public NSeriesCollection Series { get; } = new NSeriesCollection();
        public NAxis Axis(StandardAxis axis) { return axes[(int)axis]; }

        internal static Rectangle PlotArea(Rectangle r)
        {
            return new Rectangle(r.Left + 70, r.Top + 15, Math.Max(1, r.Width - 140), Math.Max(1, r.Height - 60));
        }

        /// <summary>The axis value at a point of an area of that size (X for the bottom axis, Y for the others).</summary>
        internal double ValueAt(StandardAxis axis, Rectangle bounds, Point p)
        {
            Rectangle pa = PlotArea(bounds);
            double[] v = axes[(int)axis].View();
            double f = axis == StandardAxis.PrimaryX ? (p.X - pa.Left) / (double)pa.Width : (pa.Bottom - p.Y) / (double)pa.Height;
            return v[0] + f * (v[1] - v[0]);
        }

        static float Pos(double v, double[] view, int from, int length)
        {
            return (float)Math.Max(-1e5, Math.Min(1e5, from + (v - view[0]) / (view[1] - view[0]) * length));
        }

        /// <summary>Paints the chart over bounds; with transparent the background is left as it is.</summary>
        internal void Paint(Graphics g, Rectangle bounds, bool transparent)
        {
            Rectangle pa = PlotArea(bounds);
            if (!transparent) g.FillRectangle(Brushes.White, bounds);
            using (var font = new Font(FontFamily.GenericSansSerif, 8f))
            using (var center = new StringFormat { Alignment = StringAlignment.Center })
            {
                // Y axes: five divisions each, grid lines from the left one, titles turned upright.
                for (int a = 1; a <= 2; a++)
                {
                    double[] v = axes[a].View();
                    for (int k = 0; k <= 5; k++)
                    {
                        float y = pa.Bottom - k * pa.Height / 5f;
                        string t = (v[0] + k * (v[1] - v[0]) / 5).ToString("G4");
                        float w = g.MeasureString(t, font).Width;
                        if (a == 1) g.DrawLine(Pens.Gainsboro, pa.Left, y, pa.Right, y);
                        g.DrawString(t, font, Brushes.Black, a == 1 ? pa.Left - 4 - w : pa.Right + 4, y - 7);
                    }
                    if (string.IsNullOrEmpty(axes[a].Title)) continue;
                    var state = g.Save();
                    g.TranslateTransform(a == 1 ? bounds.Left + 4 : bounds.Right - 4, pa.Top + pa.Height / 2f);
                    g.RotateTransform(a == 1 ? -90 : 90);
                    g.DrawString(axes[a].Title, font, Brushes.Black, 0, 0, center);
                    g.Restore(state);
                }

                // Bottom axis: major ticks every NumberOfDataPointsBetweenTicks points (doubled while
                // closer than 20 pixels) with MinorTickCount minor ticks between.
                double[] x = axes[0].View();
                NDimensionScale ds = axes[0].DimensionScale;
                double perPoint = pa.Width / (x[1] - x[0]);
                long tick = Math.Max(1, ds.NumberOfDataPointsBetweenTicks);
                while (tick * perPoint < 20) tick *= 2;
                float minor = (float)(tick * perPoint / (ds.MinorTickCount + 1));
                for (long k = (long)Math.Ceiling(x[0] / tick); k * tick <= x[1]; k++)
                {
                    float px = Pos(k * tick, x, pa.Left, pa.Width);
                    g.DrawLine(Pens.Black, px, pa.Bottom, px, pa.Bottom + 5);
                    for (int m = 1; minor >= 3 && m <= ds.MinorTickCount && px + m * minor <= pa.Right; m++)
                        g.DrawLine(Pens.Black, px + m * minor, pa.Bottom, px + m * minor, pa.Bottom + 2);
                    if (ds.AutoLabels) g.DrawString((k * tick).ToString(), font, Brushes.Black, px, pa.Bottom + 6, center);
                }
                for (int k = 0; !ds.AutoLabels && k < axes[0].Labels.Count; k++)
                {
                    double at = (double)k * Math.Max(1, ds.NumberOfDataPointsBetweenLabels);
                    if (at >= x[0] && at <= x[1]) g.DrawString(axes[0].Labels[k], font, Brushes.Black, Pos(at, x, pa.Left, pa.Width), pa.Bottom + 6, center);
                }
            }

            // The visible series, broken where a value is NaN.
            g.SetClip(pa);
            var pts = new List<PointF>();
            foreach (var s in Series)
            {
                if (!s.Visible) continue;
                double[] y = axes[(int)s.YAxis].View(), x = axes[0].View();
                using (var pen = new Pen(s.BorderStyle.Color, s.BorderStyle.Width.Value))
                    for (int i = 0; i <= s.Values.Count; i++)
                    {
                        if (i < s.Values.Count && !double.IsNaN(s.Values[i]))
                        {
                            pts.Add(new PointF(Pos(s.X(i), x, pa.Left, pa.Width), Pos(s.Values[i], y, pa.Bottom, -pa.Height)));
                            continue;
                        }
                        if (pts.Count > 1) g.DrawLines(pen, pts.ToArray());
                        else if (pts.Count == 1) g.DrawRectangle(pen, pts[0].X - 1, pts[0].Y - 1, 2, 2);
                        pts.Clear();
                    }
            }
            g.ResetClip();
            g.DrawRectangle(Pens.Black, pa);
        }
    }
}
