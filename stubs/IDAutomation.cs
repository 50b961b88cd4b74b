// Stand-in for IDAutomation.Windows.Forms.LinearBarCode (not served): renders the Code128 image with ZXing.Net.
using System.Drawing;
using System.Drawing.Imaging;

namespace IDAutomation.Windows.Forms.LinearBarCode
{
    /// <summary>
    /// Encodes DataToEncode as Code128 through ZXing, bar width from XDimensionMILS and the DPI,
    /// bars one centimetre tall; unlike IDAutomation, it ignores RotationAngle and Height.
    /// </summary>
    public enum Symbologies { Code128 }
    public enum Code128CharacterSets { Auto }
    public enum RotationAngles { Degree0 }
    public enum Resolutions { DefaultDPI, Custom }

    public class Barcode
    {
        public string DataToEncode { get; set; }
        public Symbologies SymbologyID { get; set; }
        public Code128CharacterSets Code128Set { get; set; }
        public RotationAngles RotationAngle { get; set; }
        public int Height { get; set; }
        public float XDimensionMILS { get; set; } = 10;
        public Resolutions Resolution { get; set; }
        public int ResolutionCustomDPI { get; set; } = 96;
        Bitmap image;

        public void RefreshImage()
        {
            int dpi = ResolutionCustomDPI > 0 ? ResolutionCustomDPI : 96;
            int module = System.Math.Max(1, (int)System.Math.Round(XDimensionMILS / 1000.0 * dpi));
            var writer = new ZXing.BarcodeWriter
            {
                Format = ZXing.BarcodeFormat.CODE_128,
                Options = new ZXing.Common.EncodingOptions { Height = (int)(dpi / 2.54), Width = 1, Margin = 10 * module, PureBarcode = false }
            };
            var raw = writer.Write(DataToEncode ?? "");
            image = new Bitmap(raw, raw.Width * module, raw.Height);
            image.SetResolution(dpi, dpi);
        }

        public void SaveImageAs(string path, ImageFormat format)
        {
            if (image == null) RefreshImage();
            image.Save(path, format);
        }
    }
}
