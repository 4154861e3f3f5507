using System.Drawing;

namespace hm6
{
    public class _000_hm6
    {
        public _000_hm6()
        {

        }

        /// <summary>
        /// Registry key of the resident program; the update settings are kept under its UPDATE
        /// subkey (_930_Activation).
        /// </summary>
        public const string REGKEYBASE = @"SOFTWARE\MITEBEX\HM6";

        /// <summary>
        /// The last three characters are sent to the update server as the build number.
        /// </summary>
        public const string BUILD = "6.00.206";

        public static string APPNAME()
        {
            return "SYREBEX 常駐";
        }

        /// <summary>
        /// Title of the resident window.
        /// </summary>
        public static string WNDMAINTXT()
        {
            return "SYREBEX HM6";
        }

        public static Icon WNDMAINICON()
        {
            return Properties.Resources.sm5icon;
        }

        public static Image WNDMAINIMAGE()
        {
            return Properties.Resources.hm6icon;
        }
    }
}
