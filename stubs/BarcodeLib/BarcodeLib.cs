// Stand-in for BarcodeLib, the barcode drawing library that 004_OBVATOR's frmPrintEmployInfo uses for employee cards
// (Barcode: IncludeLabel, Alignment, RotateFlipType, Encode(type, data, width, height); enums TYPE and
// AlignmentPositions). The bars of each symbology come from ZXing.Net's encoders; the image is drawn here: black bars
// on white, each module as many pixels wide as fit the width asked for, placed left, centred or right, with the data
// printed below them when IncludeLabel is set, then rotated or flipped. Types ZXing has no encoder for (PostNet,
// Code 11, Standard and Industrial 2 of 5, Telepen, FIM, UPC 2/5-digit supplements) raise an error, as BarcodeLib does
// for data it cannot encode.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using ZXing;
using ZXing.Common;

namespace BarcodeLib
{
    public enum TYPE
    {
        UNSPECIFIED, UPCA, UPCE, UPC_SUPPLEMENTAL_2DIGIT, UPC_SUPPLEMENTAL_5DIGIT, EAN13, JAN13, EAN8, ITF14, Standard2of5,
        Industrial2of5, CODE39, CODE39Extended, Codabar, PostNet, BOOKLAND, CODE11, CODE128, CODE128A, CODE128B, CODE128C,
        TELEPEN, FIM, MSI_2Mod10, LOGMARS, CODE93, Interleaved2of5
    }

    public enum AlignmentPositions { CENTER, LEFT, RIGHT }

    public class Barcode
    {
        public bool IncludeLabel { get; set; }
        public AlignmentPositions Alignment { get; set; }
        public RotateFlipType RotateFlipType { get; set; }

        public Image Encode(TYPE iType, string StringToEncode, int Width, int Height)
        {
            bool[] modules = Modules(iType, StringToEncode);
            var bmp = new Bitmap(Width, Height);
            using (var g = Graphics.FromImage(bmp))
            using (var font = new Font("Microsoft Sans Serif", 10, FontStyle.Bold))
            {
                g.Clear(Color.White);
                int labelHeight = IncludeLabel ? font.Height : 0;
                int w = Math.Max(1, Width / modules.Length);
                int left = Alignment == AlignmentPositions.LEFT ? 0
                    : Alignment == AlignmentPositions.RIGHT ? Width - w * modules.Length : (Width - w * modules.Length) / 2;
                for (int i = 0; i < modules.Length; i++)
                    if (modules[i]) g.FillRectangle(Brushes.Black, left + i * w, 0, w, Height - labelHeight);
                if (IncludeLabel)
                    using (var f = new StringFormat { Alignment = StringAlignment.Center })
                        g.DrawString(StringToEncode, font, Brushes.Black, new RectangleF(0, Height - labelHeight, Width, labelHeight), f);
            }
            bmp.RotateFlip(RotateFlipType);
            return bmp;
        }

        // The bar pattern (true: a dark module), without quiet zones.
        static bool[] Modules(TYPE type, string data)
        {
            var hints = new Dictionary<EncodeHintType, object> { { EncodeHintType.MARGIN, 0 } };
            BarcodeFormat format;
            switch (type)
            {
                case TYPE.UPCA: format = BarcodeFormat.UPC_A; break;
                case TYPE.UPCE: format = BarcodeFormat.UPC_E; break;
                case TYPE.EAN13: case TYPE.JAN13: format = BarcodeFormat.EAN_13; break;
                case TYPE.BOOKLAND:
                    format = BarcodeFormat.EAN_13;
                    data = Bookland(data);
                    break;
                case TYPE.EAN8: format = BarcodeFormat.EAN_8; break;
                case TYPE.ITF14:
                    format = BarcodeFormat.ITF;
                    if (data.Length == 13) data += Gs1Check(data);
                    break;
                case TYPE.Interleaved2of5: format = BarcodeFormat.ITF; break;
                case TYPE.CODE39: case TYPE.CODE39Extended: case TYPE.LOGMARS: format = BarcodeFormat.CODE_39; break;
                case TYPE.CODE93: format = BarcodeFormat.CODE_93; break;
                case TYPE.Codabar: format = BarcodeFormat.CODABAR; break;
                case TYPE.CODE128: format = BarcodeFormat.CODE_128; break;
                case TYPE.CODE128A: case TYPE.CODE128B: case TYPE.CODE128C:
                    format = BarcodeFormat.CODE_128;
                    hints[EncodeHintType.FORCE_CODE_SET] = type.ToString().Substring(7);
                    break;
                case TYPE.MSI_2Mod10:
                    format = BarcodeFormat.MSI;
                    data += MsiCheck(data);
                    data += MsiCheck(data);
                    break;
                case TYPE.UNSPECIFIED: throw new Exception("Unspecified encoding type.");
                default: throw new NotSupportedException("Encoding type " + type + " is not available.");
            }
            BitMatrix m = new MultiFormatWriter().encode(data, format, 0, 1, hints);
            return Enumerable.Range(0, m.Width).Select(x => m[x, 0]).ToArray();
        }

        // ISBN (9 or 10 digits) as the EAN-13 of Bookland: 978, the first nine digits; the check digit is ZXing's.
        static string Bookland(string isbn)
        {
            var d = new string(isbn.Where(char.IsDigit).ToArray());
            return d.Length == 9 || d.Length == 10 ? "978" + d.Substring(0, 9) : d;
        }

        static int Gs1Check(string digits)
        {
            int sum = 0;
            for (int i = 0; i < digits.Length; i++) sum += (digits[digits.Length - 1 - i] - '0') * (i % 2 == 0 ? 3 : 1);
            return (10 - sum % 10) % 10;
        }

        // MSI modulo 10 (Luhn) check digit.
        static int MsiCheck(string digits)
        {
            int sum = 0;
            for (int i = 0; i < digits.Length; i++)
            {
                int d = digits[digits.Length - 1 - i] - '0';
                if (i % 2 == 0) d = d * 2 > 9 ? d * 2 - 9 : d * 2;
                sum += d;
            }
            return (10 - sum % 10) % 10;
        }
    }
}
