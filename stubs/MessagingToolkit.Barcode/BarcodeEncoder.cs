// Stand-in for the MessagingToolkit.Barcode library, which no package registry serves here: a small
// replacement with the members the label printing calls, handing the encoding and drawing on to the
// ZXing.Net package (QR Code, Code 39 and Data Matrix).
using System.Drawing;
using ZXing.Common;
using ZXing.Datamatrix;
using ZXing.QrCode;
using ZXing.Rendering;

namespace MessagingToolkit.Barcode
{
    public enum BarcodeFormat { QR_CODE, Code39, DATA_MATRIX }

    public class BarcodeEncoder
    {
        public string CharacterSet { get; set; }
        public QRCode.Decoder.ErrorCorrectionLevel ErrorCorrectionLevel { get; set; }
        public Color ForeColor { get; set; } = Color.Black;
        public Color BackColor { get; set; } = Color.White;
        public int QuietZone { get; set; }
        public int Width { get; set; }
        public int Height { get; set; }

        // Draws content as a barcode of the given format, Width x Height pixels, with a margin of
        // QuietZone modules.
        public Image Encode(BarcodeFormat format, string content)
        {
            EncodingOptions options;
            ZXing.BarcodeFormat zxingFormat;
            switch (format)
            {
                case BarcodeFormat.QR_CODE:
                    zxingFormat = ZXing.BarcodeFormat.QR_CODE;
                    var qr = new QrCodeEncodingOptions { CharacterSet = CharacterSet };
                    if (ErrorCorrectionLevel != null) qr.ErrorCorrection = ErrorCorrectionLevel.Level;
                    options = qr;
                    break;
                case BarcodeFormat.DATA_MATRIX:
                    zxingFormat = ZXing.BarcodeFormat.DATA_MATRIX;
                    options = new DatamatrixEncodingOptions { CharacterSet = CharacterSet };
                    break;
                default:
                    zxingFormat = ZXing.BarcodeFormat.CODE_39;
                    options = new EncodingOptions();
                    break;
            }
            options.Width = Width;
            options.Height = Height;
            options.Margin = QuietZone;
            var writer = new ZXing.BarcodeWriter
            {
                Format = zxingFormat,
                Options = options,
                Renderer = new BitmapRenderer { Foreground = ForeColor, Background = BackColor }
            };
            return writer.Write(content);
        }
    }
}

namespace MessagingToolkit.Barcode.QRCode.Decoder
{
    // A QR Code error correction level.
    public sealed class ErrorCorrectionLevel
    {
        // Level L, the smallest symbol, recovering about 7% damage.
        public static readonly ErrorCorrectionLevel L = new ErrorCorrectionLevel(ZXing.QrCode.Internal.ErrorCorrectionLevel.L);

        internal readonly ZXing.QrCode.Internal.ErrorCorrectionLevel Level;

        private ErrorCorrectionLevel(ZXing.QrCode.Internal.ErrorCorrectionLevel level) { Level = level; }
    }
}

namespace MessagingToolkit.Barcode.Common
{
    // The callers only import this namespace; nothing of it is used.
    internal static class NamespaceMarker
    {
    }
}
