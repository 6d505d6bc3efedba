// Stand-in for the Nevron chart library, written only from this project's callers
// (src/SollaTra.lib/ExportGraph.vb and src/MeldeVel/frmMain*.vb), not from the maker's API.
// This file: sizes, lengths, fills, image formats and the value formatter.
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace Nevron.GraphicsCore
{
    public enum NGraphicsUnit { Pixel }

    public struct NLength
    {
        public NLength(float value, NGraphicsUnit unit) { Value = value; Unit = unit; }
        public float Value { get; }
        public NGraphicsUnit Unit { get; }
    }

    public struct NSize
    {
        public NSize(int width, int height) { Width = width; Height = height; }
        public int Width { get; }
        public int Height { get; }
    }

    /// <summary>Dots per inch; 96 unless given.</summary>
    public class NResolution
    {
        public NResolution() : this(96, 96) { }
        public NResolution(float dpiX, float dpiY) { DpiX = dpiX; DpiY = dpiY; }
        public float DpiX { get; }
        public float DpiY { get; }
        /// <summary>The usual screen resolution, 96 dpi.</summary>
        public static NResolution ScreenResolution { get { return new NResolution(); } }
    }

    public class NColorFillStyle
    {
        public NColorFillStyle(Color color) { Color = color; }
        public Color Color { get; set; }
    }

    /// <summary>An image file format and the clipboard format name its encoded image goes under.</summary>
    public interface INImageFormat
    {
        ImageFormat ImageFormat { get; }
        string ClipboardFormat { get; }
    }

    public abstract class NImageFormat : INImageFormat
    {
        protected NImageFormat(ImageFormat format, string clipboardFormat) { ImageFormat = format; ClipboardFormat = clipboardFormat; }
        public ImageFormat ImageFormat { get; }
        public string ClipboardFormat { get; }
    }

    public class NBitmapImageFormat : NImageFormat { public NBitmapImageFormat() : base(ImageFormat.Bmp, "BMP") { } }
    public class NPngImageFormat : NImageFormat { public NPngImageFormat() : base(ImageFormat.Png, "PNG") { } }
    public class NJpegImageFormat : NImageFormat { public NJpegImageFormat() : base(ImageFormat.Jpeg, "JFIF") { } }
    public class NGifImageFormat : NImageFormat { public NGifImageFormat() : base(ImageFormat.Gif, "GIF") { } }
    public class NTiffImageFormat : NImageFormat { public NTiffImageFormat() : base(ImageFormat.Tiff, DataFormats.Tiff) { } }
}

namespace Nevron.Dom
{
    /// <summary>Formats a value with a .NET numeric format string, such as "0.0".</summary>
    public class NNumericValueFormatter
    {
        public NNumericValueFormatter(string format) { Format = format; }
        public string Format { get; set; }
        public string FormatValue(double value) { return value.ToString(Format); }
    }
}
