// Stand-in for the QRmaker ActiveX control, which cannot be had on this platform (there is no COM).
// It implements the control's dispatch interface and draws the QR code through ZXing.Net.
namespace QRmakerStandIn {
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Text;
    using QRMAKERLib;
    using ZXing;
    using ZXing.QrCode;

    public class QRmakerControl : _DQRmaker {
        private Image picture;

        public enumModelNo ModelNo { get; set; } = enumModelNo.Model2;
        public short CellPitch { get; set; } = 1;
        public short CellUnit { get; set; }
        public short QuietZone { get; set; }
        public object InputDataB { get; set; }
        public object Picture { get { return picture; } }

        /// <summary>
        /// Encodes InputDataB as a QR code of model ModelNo: CellPitch pixels a module and QuietZone
        /// modules of margin. The bytes go into the symbol as they are (byte mode).
        /// </summary>
        public void Refresh() {
            if (ModelNo != enumModelNo.Model2) {
                throw new NotSupportedException("QR code model " + ModelNo + " cannot be drawn here");
            }
            byte[] data = InputDataB as byte[] ?? new byte[0];
            // Each byte becomes one ISO-8859-1 character, which ZXing writes back as that byte
            // without naming a character set in the symbol.
            var hints = new Dictionary<EncodeHintType, object> { { EncodeHintType.MARGIN, (int)QuietZone } };
            var matrix = new QRCodeWriter().encode(Encoding.GetEncoding("ISO-8859-1").GetString(data), BarcodeFormat.QR_CODE, 0, 0, hints);
            int pitch = Math.Max(1, (int)CellPitch);
            var bmp = new Bitmap(matrix.Width * pitch, matrix.Height * pitch);
            using (Graphics g = Graphics.FromImage(bmp)) {
                g.Clear(Color.White);
                for (int y = 0; y < matrix.Height; y++) {
                    for (int x = 0; x < matrix.Width; x++) {
                        if (matrix[x, y]) {
                            g.FillRectangle(Brushes.Black, x * pitch, y * pitch, pitch, pitch);
                        }
                    }
                }
            }
            picture = bmp;
        }

        public short CreateQrMetaFile(int hDC, object fileName, short enhancedSw) { throw new NotSupportedException(); }
        public short DrawQrImage(int hDC, int x, int y) { throw new NotSupportedException(); }
        public short QrImageCopy(short enhancedSw) { throw new NotSupportedException(); }
        public void AboutBox() { throw new NotSupportedException(); }
    }
}
