using System;
using System.Globalization;

namespace DentalLibrary
{
    /// <summary>
    /// 大写转换：amounts in the capital figures written on receipts.
    /// </summary>
    public class DXzh
    {
        private const string DIGITS = "零壹贰叁肆伍陆柒捌玖";
        private static readonly string[] UNITS = { "", "拾", "佰", "仟" };
        private static readonly string[] GROUPS = { "", "万", "亿", "万亿" };

        /// <summary>
        /// 金额大写, rounded to the fen: "1203.5" gives "壹仟贰佰零叁元伍角", "100" gives
        /// "壹佰元整", a negative amount starts with "负". Throws FormatException on text that is no
        /// number.
        /// </summary>
        public static string NumGetStr(string s)
        {
            decimal amount = Math.Round(decimal.Parse(s.Trim(), NumberStyles.Number, CultureInfo.InvariantCulture), 2, MidpointRounding.AwayFromZero);
            string sign = amount < 0 ? "负" : "";
            amount = Math.Abs(amount);
            long yuan = (long)Math.Floor(amount);
            int fen = (int)((amount - yuan) * 100);
            int jiao = fen / 10;
            fen %= 10;

            string text = yuan > 0 ? integerText(yuan) + "元" : "";
            if (jiao == 0 && fen == 0)
            {
                return sign + (text == "" ? "零元" : text) + "整";
            }
            if (jiao > 0)
            {
                text += DIGITS[jiao] + "角";
            }
            else if (yuan > 0)
            {
                text += "零";
            }
            if (fen > 0)
            {
                text += DIGITS[fen] + "分";
            }
            return sign + text;
        }

        // Groups of four digits with 万/亿; a run of zeros between two digits is read as one 零.
        private static string integerText(long n)
        {
            string text = "";
            bool zeroGroupBelow = false;
            int partBelow = 0;
            for (int g = 0; n > 0; g++, n /= 10000)
            {
                int part = (int)(n % 10000);
                if (part == 0)
                {
                    zeroGroupBelow = text != "";
                    continue;
                }
                string partText = "";
                bool zeroBelow = false;
                for (int u = 0, p = part; p > 0; u++, p /= 10)
                {
                    int d = p % 10;
                    if (d == 0)
                    {
                        zeroBelow = partText != "";
                        continue;
                    }
                    partText = DIGITS[d] + UNITS[u] + (zeroBelow ? "零" : "") + partText;
                    zeroBelow = false;
                }
                bool zeroBetween = text != "" && (zeroGroupBelow || partBelow < 1000);
                text = partText + GROUPS[g] + (zeroBetween ? "零" : "") + text;
                zeroGroupBelow = false;
                partBelow = part;
            }
            return text;
        }
    }
}
