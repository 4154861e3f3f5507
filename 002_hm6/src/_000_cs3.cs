using System.Drawing;

namespace hm6
{
    public class _000_cs3
    {
        public _000_cs3()
        {

        }

        /// <summary>
        /// Registry key under which this report's settings are kept; the database settings in
        /// _020_mdb use a separate sibling key ending in CS3DB.
        /// </summary>
        public const string REGKEYBASE = @"SOFTWARE\MITEBEX\HM6\CUSTOM\CS3";
        public const string APPNAME = "カスタム月次集計";
        public const string VERSION = "2.06";

        /// <summary>
        /// Opaque colour applied to selected text; the first argument is the alpha channel, so 255
        /// means fully opaque.
        /// </summary>
        public static Color txtSelectionColor = Color.FromArgb(255, 255, 221, 160);
    }
}
