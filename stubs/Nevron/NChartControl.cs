// Stand-in for the Nevron chart library, written only from this project's callers
// (src/SollaTra.lib/ExportGraph.vb and src/MeldeVel/frmMain*.vb), not from the maker's API.
// This file: the chart control and its image exporter.
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Nevron.GraphicsCore;

namespace Nevron.Chart.WinForm
{
    /// <summary>A control that paints its chart.</summary>
    public class NChartControl : Control
    {
        public NChartControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            ImageExporter = new NImageExporter(this);
        }

        protected override Size DefaultSize { get { return new Size(400, 300); } }
        public NChart Chart { get; } = new NChart();
        public NImageExporter ImageExporter { get; }
        /// <summary>The axis value under a point of the control: X for the bottom axis, Y for the others.</summary>
        public double ValueAt(StandardAxis axis, Point point) { return Chart.ValueAt(axis, ClientRectangle, point); }

        protected override void OnPaint(PaintEventArgs e)
        {
            Chart.Paint(e.Graphics, ClientRectangle, false);
            base.OnPaint(e);
        }
    }

    public class NImageExporter
    {
        readonly NChartControl control;
        internal NImageExporter(NChartControl control) { this.control = control; }

        /// <summary>Paints the chart over the whole bitmap; with transparent the background is left as it is.</summary>
        public void RenderToBitmap(Bitmap bitmap, bool transparent)
        {
            using (Graphics g = Graphics.FromImage(bitmap))
                control.Chart.Paint(g, new Rectangle(Point.Empty, bitmap.Size), transparent);
        }

        /// <summary>Puts the chart, painted at that size, on the clipboard as a bitmap and as the format's
        /// encoded image under the format's clipboard name.</summary>
        public void CopyToClipboard(NSize size, NResolution resolution, INImageFormat format)
        {
            using (var b = new Bitmap(size.Width, size.Height))
            {
                b.SetResolution(resolution.DpiX, resolution.DpiY);
                RenderToBitmap(b, false);
                var encoded = new MemoryStream();
                b.Save(encoded, format.ImageFormat);
                byte[] bytes = encoded.ToArray();
                var data = new DataObject();
                data.SetData(DataFormats.Bitmap, true, new Bitmap(new MemoryStream(bytes)));
                data.SetData(format.ClipboardFormat, false, new MemoryStream(bytes));
                Clipboard.SetDataObject(data, true);
            }
        }
    }
}
