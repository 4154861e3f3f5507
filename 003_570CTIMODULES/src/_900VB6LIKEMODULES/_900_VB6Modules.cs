/*
 * Gathers small helpers shared across the program: string and number conversion, HKCU registry
 * reads and writes, file operations, window placement and button images, message boxes, and date
 * and billing-month arithmetic. Many helpers turn null input or a caught exception into "", 0 or
 * false, so callers see no errors. The images passed to the seven-argument constructor are the
 * only state: windowButtonInitialize uses the three button images and sxMsgBoxShow picks a mark
 * from info. An instance built without them therefore leaves buttons untouched and passes a null
 * mark. getMonthGatsudo produces the year and month that getMonthDay turns into a date range.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using Microsoft.Win32;
using Microsoft.VisualBasic;

namespace _900VB6LIKEMODULES
{
    /// <summary>
    /// VB6風の便利関数（SYREBEXのBas_900VB6ConvenienceModuleと同じ処理をC#の名前で持つ）
    /// </summary>
    public class _900_VB6Modules
    {
        // ボタン画像（通常、フォーカス、押下）とメッセージのマーク（情報、確認、注意、エラー）
        private Image Ba, Bb, Bc;
        /// <summary>
        /// Indexed by the marking value 0 to 3 that sxMsgBox computes. A slot left null is passed
        /// to the message window as is.
        /// </summary>
        private Image[] info = new Image[4];

        //==============================================================================
        // コンストラクタ
        //==============================================================================
        public _900_VB6Modules()
        {
        }

        /// <summary>
        /// Only this constructor sets images. The parameterless one leaves Ba null, which turns
        /// windowButtonInitialize into a no-op.
        /// </summary>
        public _900_VB6Modules(Image _Ba, Image _Bb, Image _Bc, Image _info1, Image _info2, Image _info3, Image _info4)
        {
            Ba = _Ba;
            Bb = _Bb;
            Bc = _Bc;
            info[0] = _info1;
            info[1] = _info2;
            info[2] = _info3;
            info[3] = _info4;
        }

        /// <summary>
        /// 年月（enabled=false は日付でない）
        /// </summary>
        public struct YMD
        {
            public int y;
            public int m;
            /// <summary>
            /// A default YMD has y and m at 0 and enabled false, which is what GetYMD returns for
            /// unreadable input.
            /// </summary>
            public bool enabled;
        }

        #region 文字列
        //==============================================================================
        // 関数 srTrim
        //
        // 引数  DataRowの値
        // 戻値　右空白を除いた文字列（DBNull、null は ""）
        //==============================================================================
        public string srTrim(object o)
        {
            // DBNull is compared by reference with DBNull.Value, the single instance that DataRow
            // cells use for a database NULL.
            if (o == null || o == DBNull.Value)
            {
                return "";
            }
            // Only trailing whitespace is removed; leading spaces stay.
            return o.ToString().TrimEnd();
        }

        //==============================================================================
        // 関数 numStr
        //
        // 引数  文字列
        // 戻値　数字、マイナス、小数点だけを残した文字列（¥-1,234.5円 → -1234.5）
        //==============================================================================
        private string numStr(string s)
        {
            StringBuilder sb = new StringBuilder();
            if (s != null)
            {
                foreach (char c in s)
                {
                    // Every other character is dropped regardless of position, so "(100)" becomes
                    // "100" and "1-2" stays "1-2".
                    if ((c >= '0' && c <= '9') || c == '-' || c == '.')
                    {
                        sb.Append(c);
                    }
                }
            }
            return sb.ToString();
        }

        //==============================================================================
        // 関数 decimalValue / doubleValue / intValue
        //
        // 引数  文字列（カンマ、円記号、括弧などは読み飛ばす）
        // 戻値　数値（数値でなければ 0、intValue は小数を切り捨て）
        //==============================================================================
        public decimal decimalValue(string s)
        {
            decimal d;
            // Invariant culture fixes "." as the decimal point. NumberStyles.Number also accepts a
            // trailing sign, so "5-" gives -5. A leftover such as "1-2" or "" fails to parse and
            // gives 0.
            if (decimal.TryParse(numStr(s), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out d))
            {
                return d;
            }
            return 0;
        }

        public double doubleValue(string s)
        {
            // Unreadable input gives 0, as in decimalValue.
            return (double)decimalValue(s);
        }

        public int intValue(string s)
        {
            decimal d = decimalValue(s);
            // Values outside the int range give 0 instead of an overflow exception; "3000000000"
            // gives 0.
            if (d > int.MaxValue || d < int.MinValue)
            {
                return 0;
            }
            // Truncate cuts toward zero: "12.9" gives 12 and "-3.7" gives -3.
            return (int)decimal.Truncate(d);
        }

        //==============================================================================
        // 関数 setNumStringTxt2
        //
        // 引数  金額
        // 戻値　3桁カンマ区切りの文字列（-1234.5 → -1,234.5、0 → "0"）
        //==============================================================================
        public string setNumStringTxt2(decimal d)
        {
            // The # places drop trailing zero decimals, so 1234.50 gives "1,234.5" and 1234 gives
            // "1,234". Separators come from the current culture.
            return d.ToString("#,0.##########");
        }

        //==============================================================================
        // 関数 leftStr / rightStr
        //
        // 引数  文字列、文字数
        // 戻値　左（右）からn文字（足りなければ全体）
        //==============================================================================
        public string leftStr(string s, int n)
        {
            if (s == null)
            {
                return "";
            }
            // An n at or beyond the length returns the string itself, and a negative n gives ""
            // through Math.Max.
            if (n >= s.Length)
            {
                return s;
            }
            return s.Substring(0, Math.Max(n, 0));
        }

        public string rightStr(string s, int n)
        {
            if (s == null)
            {
                return "";
            }
            if (n >= s.Length)
            {
                return s;
            }
            // rightStr("abcde", 2) starts at index 3 and returns "de". A negative n starts at the
            // end and returns "".
            return s.Substring(s.Length - Math.Max(n, 0));
        }

        //==============================================================================
        // 関数 lenB
        //
        // 引数  文字列
        // 戻値　Shift_JISのバイト数（＝印字の桁数、全角2、半角1）
        //==============================================================================
        public int lenB(string s)
        {
            if (s == null)
            {
                return 0;
            }
            try
            {
                // Counts bytes under code page 932, so "山田A" gives 5. If the encoding cannot be
                // obtained, the catch returns 0 for every string.
                return Encoding.GetEncoding(932).GetByteCount(s);
            }
            catch (Exception)
            {
                return 0;
            }
        }

        //==============================================================================
        // 関数 prnLeftStr
        //
        // 引数  文字列、桁数
        // 戻値　n桁に切り詰めた左詰め文字列（全角文字は割らない。短いときはそのまま）
        //==============================================================================
        public string prnLeftStr(string s, int n)
        {
            if (s == null)
            {
                return "";
            }
            // A string narrower than n comes back unchanged. One exactly n wide still goes through
            // the loop and comes back whole.
            if (lenB(s) < n)
            {
                return s;
            }
            StringBuilder ret = new StringBuilder();
            int len = 0;
            foreach (char c in s)
            {
                int w = lenB(c.ToString());
                // Stops before any character that would go past n, so a double-width character is
                // never split: "山田A" with n 3 gives "山".
                if (len + w > n)
                {
                    break;
                }
                ret.Append(c);
                len += w;
            }
            return ret.ToString();
        }

        //==============================================================================
        // 関数 prnRightStr
        //
        // 引数  文字列、桁数
        // 戻値　n桁の右詰め文字列（左を空白で埋める。長いときは右から取る）
        //==============================================================================
        public string prnRightStr(string s, int n)
        {
            if (s == null)
            {
                s = "";
            }
            // A short string is padded on the left to exactly n bytes, so "123" with n 6 gives
            // three spaces and then 123.
            int len = lenB(s);
            if (len < n)
            {
                return new string(' ', n - len) + s;
            }
            string ret = "";
            len = 0;
            // A longer string is built from the right one character at a time until at least n
            // bytes are taken, so "12345" with n 3 gives "345".
            for (int j = s.Length - 1; j >= 0; j--)
            {
                ret = s.Substring(j, 1) + ret;
                len += lenB(s.Substring(j, 1));
                if (len >= n)
                {
                    break;
                }
            }
            return ret;
        }

        //==============================================================================
        // 関数 vbStrNarrow / vbStrWide
        //
        // 引数  文字列
        // 戻値　半角（全角）に変換した文字列
        //==============================================================================
        public string vbStrNarrow(string s)
        {
            if (string.IsNullOrEmpty(s))
            {
                return "";
            }
            // StrConv from Microsoft.VisualBasic converts between full-width and half-width forms
            // under the given locale ID. Null or empty input gives "".
            return Strings.StrConv(s, VbStrConv.Narrow, 0x411);
        }

        public string vbStrWide(string s)
        {
            if (string.IsNullOrEmpty(s))
            {
                return "";
            }
            return Strings.StrConv(s, VbStrConv.Wide, 0x411);
        }

        //==============================================================================
        // 関数 cutSpace
        //
        // 引数  文字列
        // 戻値　半角、全角の空白をすべて除いた文字列
        //==============================================================================
        public string cutSpace(string s)
        {
            if (s == null)
            {
                return "";
            }
            // Only the ASCII space and the full-width space are removed; tabs and other whitespace
            // stay.
            return s.Replace(" ", "").Replace("　", "");
        }

        //==============================================================================
        // 関数 strSplitCSV
        //
        // 引数  カンマ区切りの文字列（"" で囲んだ項目はカンマを含められる）
        // 戻値　項目の列挙
        //==============================================================================
        public IEnumerable<string> strSplitCSV(string s)
        {
            List<string> ret = new List<string>();
            if (s == null)
            {
                return ret;
            }
            StringBuilder sb = new StringBuilder();
            bool quote = false;
            // A quote toggles quoted mode, and inside it a doubled quote adds one literal quote,
            // so the input "a,""b""",c gives the two fields a,"b" and c.
            for (int i = 0; i < s.Length; i++)
            {
                char c = s[i];
                if (c == '"')
                {
                    if (quote && i + 1 < s.Length && s[i + 1] == '"')
                    {
                        sb.Append('"');
                        i++;
                    }
                    else
                    {
                        quote = !quote;
                    }
                }
                else if (c == ',' && !quote)
                {
                    ret.Add(sb.ToString());
                    sb.Length = 0;
                }
                else
                {
                    sb.Append(c);
                }
            }
            // The last field is always added, so "" yields one empty field and "a," yields a and
            // "".
            ret.Add(sb.ToString());
            return ret;
        }
        #endregion

        #region レジストリ
        //==============================================================================
        // 関数 _getini
        //
        // 引数  キー（HKEY_CURRENT_USER以下）、名前
        // 戻値　値（ないときは ""）
        //==============================================================================
        public string _getini(string key, string name)
        {
            string ret = "";
            try
            {
                // OpenSubKey returns null for a missing key, which is handled below. Any exception
                // also leaves "".
                using (RegistryKey rk = Registry.CurrentUser.OpenSubKey(key))
                {
                    if (rk != null)
                    {
                        object o = rk.GetValue(name);
                        if (o != null)
                        {
                            // Values that are not strings come back through ToString.
                            ret = o.ToString();
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
            return ret;
        }

        //==============================================================================
        // 関数 _putini
        //
        // 引数  キー（HKEY_CURRENT_USER以下）、名前、値
        // 戻値　なし
        //==============================================================================
        public void _putini(string key, string name, string value)
        {
            try
            {
                // CreateSubKey opens the key or creates it along with any missing parents. The
                // value is written as a string, and null is stored as "".
                using (RegistryKey rk = Registry.CurrentUser.CreateSubKey(key))
                {
                    rk.SetValue(name, value == null ? "" : value);
                }
            }
            catch (Exception)
            {
            }
        }
        #endregion

        #region ファイル
        //==============================================================================
        // 関数 lenDir
        //
        // 引数  ファイル名
        // 戻値　true : ファイルがある
        //==============================================================================
        public bool lenDir(string s)
        {
            try
            {
                // True only for an existing file, not a folder. A bad path gives false.
                return File.Exists(s);
            }
            catch (Exception)
            {
                return false;
            }
        }

        //==============================================================================
        // 関数 lenDirFolder
        //
        // 引数  フォルダ名（末尾の\はあってもよい）
        // 戻値　true : フォルダがある
        //==============================================================================
        public bool lenDirFolder(string s)
        {
            try
            {
                // Strips one trailing backslash unless the whole string is a single character. A
                // null path throws and is caught, giving false.
                if (s.Length > 1 && s.EndsWith("\\"))
                {
                    s = s.Substring(0, s.Length - 1);
                }
                return Directory.Exists(s);
            }
            catch (Exception)
            {
                return false;
            }
        }

        //==============================================================================
        // 関数 kill
        //
        // 引数  ファイル名またはフォルダ名（フォルダは中身ごと削除）
        // 戻値　なし（エラーは無視）
        //==============================================================================
        public void kill(string s)
        {
            try
            {
                // A path naming a file deletes the file, one naming a folder removes it with
                // everything inside, and a missing path does nothing.
                if (File.Exists(s))
                {
                    File.Delete(s);
                }
                else if (Directory.Exists(s))
                {
                    Directory.Delete(s, true);
                }
            }
            catch (Exception)
            {
            }
        }

        //==============================================================================
        // 関数 mkFolder
        //
        // 引数  フォルダ名
        // 戻値　なし（エラーは無視）
        //==============================================================================
        public void mkFolder(string s)
        {
            try
            {
                // CreateDirectory also makes missing parent folders. Failures are ignored, so the
                // folder may still not exist afterwards.
                if (!Directory.Exists(s))
                {
                    Directory.CreateDirectory(s);
                }
            }
            catch (Exception)
            {
            }
        }

        //==============================================================================
        // 関数 fileCopy
        //
        // 引数  コピー元、コピー先
        // 戻値　なし（エラーは無視、コピー先があれば上書き）
        //==============================================================================
        public void fileCopy(string s1, string s2)
        {
            try
            {
                // Overwrite is true, so an existing target is replaced. A failed copy, such as one
                // from a missing source, leaves the target as it was.
                File.Copy(s1, s2, true);
            }
            catch (Exception)
            {
            }
        }

        //==============================================================================
        // 関数 getShortFileName
        //
        // 引数  パス
        // 戻値　最後の\より後ろ
        //==============================================================================
        public string getShortFileName(string s)
        {
            // With no backslash, LastIndexOf gives -1 and the whole string is returned. Forward
            // slashes are not treated as separators.
            int i = s.LastIndexOf('\\');
            return s.Substring(i + 1);
        }

        //==============================================================================
        // 関数 desktop
        //
        // 引数  なし
        // 戻値　デスクトップのフォルダ
        //==============================================================================
        public string desktop()
        {
            return Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
        }
        #endregion

        #region 画面
        //==============================================================================
        // 関数 windowChkCenter
        //
        // 引数  フォーム（画面外、画面より大きいときは中央に戻す）
        // 戻値　なし
        //==============================================================================
        public void windowChkCenter(Form f)
        {
            try
            {
                // Only the primary screen's bounds are used, measured from its own top-left
                // corner.
                Rectangle r = Screen.PrimaryScreen.Bounds;
                // A size at or above the screen's, or not positive, shrinks to 80% of the screen:
                // on a 1920×1080 screen a height of 1200 becomes 864.
                if (f.Height <= 0 || f.Height >= r.Height)
                {
                    f.Height = (int)(r.Height * 0.8);
                }
                if (f.Width <= 0 || f.Width >= r.Width)
                {
                    f.Width = (int)(r.Width * 0.8);
                }
                // Position is checked after size, so the new size counts: a top of 300 with height
                // 864 overflows 1080 and moves to 540 − 432 = 108.
                if (f.Top < 0 || f.Top + f.Height > r.Height)
                {
                    f.Top = r.Height / 2 - f.Height / 2;
                }
                if (f.Left < 0 || f.Left + f.Width > r.Width)
                {
                    f.Left = r.Width / 2 - f.Width / 2;
                }
            }
            catch (Exception)
            {
            }
        }

        //==============================================================================
        // 関数 windowSetCenter
        //
        // 引数  フォーム（通常表示に戻して画面中央へ）
        // 戻値　なし
        //==============================================================================
        public void windowSetCenter(Form f)
        {
            try
            {
                // Restoring to Normal first means the Width and Height below are the normal size,
                // not the maximized one.
                f.WindowState = FormWindowState.Normal;
                Rectangle r = Screen.PrimaryScreen.Bounds;
                f.Location = new Point(r.Width / 2 - f.Width / 2, r.Height / 2 - f.Height / 2);
            }
            catch (Exception)
            {
            }
        }

        //==============================================================================
        // 関数 windowButtonInitialize
        //
        // 引数  フォーム（ボタンにボタン画像を貼り、マウスで画像を切り替える）
        // 戻値　なし
        //==============================================================================
        public void windowButtonInitialize(Control c)
        {
            if (Ba == null)
            {
                return;
            }
            // Recurses into every child, so buttons inside panels and group boxes get the images
            // too.
            foreach (Control o in c.Controls)
            {
                Button b = o as Button;
                if (b != null)
                {
                    b.BackgroundImage = Ba;
                    b.BackgroundImageLayout = ImageLayout.Stretch;
                    // Hovering shows Bb and pressing shows Bc; releasing returns to Bb while the
                    // pointer stays, and leaving restores Ba.
                    b.MouseEnter += (s, e) => ((Button)s).BackgroundImage = Bb;
                    b.MouseLeave += (s, e) => ((Button)s).BackgroundImage = Ba;
                    b.MouseDown += (s, e) => ((Button)s).BackgroundImage = Bc;
                    b.MouseUp += (s, e) => ((Button)s).BackgroundImage = Bb;
                }
                windowButtonInitialize(o);
            }
        }

        //==============================================================================
        // 関数 windowSetTabs
        //
        // 引数  フォーム（直下のコントロールのTabStopを外す）
        // 戻値　なし
        //==============================================================================
        public void windowSetTabs(Form f)
        {
            try
            {
                foreach (Control c in f.Controls)
                {
                    // Only direct children lose TabStop; controls inside containers keep theirs.
                    c.TabStop = false;
                }
            }
            catch (Exception)
            {
            }
        }
        #endregion

        #region メッセージ
        //==============================================================================
        // 関数 sxMsgBox
        //
        // 引数  メッセージ（\nで改行）、スタイル（4:情報 5:確認 8:エラー、他はMsgBoxStyleの値）、タイトル
        // 戻値　OK : 1番目のボタン（OK、はい）、No : 2番目、Cancel : 3番目
        //==============================================================================
        public DialogResult sxMsgBox(string msg, int style, string title)
        {
            // button is 0 by default, 1 for the two-button MsgBoxStyle sets and 2 for the
            // three-button sets. marking chooses the info image, with -1 meaning none.
            int button = 0, marking = -1;
            switch (style)
            {
                // 4, 5 and 8 are matched first as this module's own styles, so 4 here means
                // information, not MsgBoxStyle.YesNo.
                case 4: //情報
                    marking = 0;
                    break;
                case 5: //確認
                    button = 1;
                    marking = 1;
                    break;
                case 8: //エラー
                    marking = 3;
                    break;
                default:
                    // Other values are read as MsgBoxStyle bits, with the low three bits choosing
                    // the buttons. For example, 36 (YesNo 4 plus Question 32) gives button 1 and
                    // marking 1, and 0 gives one button and no mark.
                    switch (style & 7)
                    {
                        case 1:
                        case 4:
                        case 5:
                            button = 1;
                            break;
                        case 2:
                        case 3:
                            button = 2;
                            break;
                    }
                    // Mask 0x70 keeps only the icon bits: 64 gives mark 0, 32 gives 1, 48 gives 2
                    // and 16 gives the error mark 3.
                    switch (style & 0x70)
                    {
                        case 64:
                            marking = 0;
                            break;
                        case 32:
                            marking = 1;
                            break;
                        case 48:
                            marking = 2;
                            break;
                        case 16:
                            marking = 3;
                            break;
                    }
                    break;
            }
            // Boxes opened through sxMsgBox are always shown top-most.
            return sxMsgBoxShow(msg, title, button, marking, true);
        }

        public DialogResult sxMsgBoxInfo(string msg, string title)
        {
            return sxMsgBoxShow(msg, title, 0, 0, true);
        }

        public DialogResult sxMsgBoxInfo(string msg, bool topMost, string title)
        {
            return sxMsgBoxShow(msg, title, 0, 0, topMost);
        }

        public DialogResult sxMsgBoxYesNo(string msg, string title)
        {
            return sxMsgBoxShow(msg, title, 1, 1, true);
        }

        public DialogResult sxMsgBoxYesNo(string msg, bool topMost, string title)
        {
            return sxMsgBoxShow(msg, title, 1, 1, topMost);
        }

        public DialogResult sxMsgBoxCritical(string msg, bool topMost, string title)
        {
            return sxMsgBoxShow(msg, title, 0, 3, topMost);
        }

        private DialogResult sxMsgBoxShow(string msg, string title, int button, int marking, bool topMost)
        {
            // A negative marking passes no image. The form is disposed once ShowDialog has
            // returned its result.
            using (wndSxMsgBox f = new wndSxMsgBox(msg, title, button, marking < 0 ? null : info[marking], marking, topMost))
            {
                // Button images are applied before the box is shown, when this instance was given
                // them.
                windowButtonInitialize(f);
                return f.ShowDialog();
            }
        }
        #endregion

        #region 日付
        //==============================================================================
        // 関数 isDate
        //
        // 引数  日付文字列
        // 戻値　true : 日付として読める
        //==============================================================================
        public bool isDate(string s)
        {
            DateTime d;
            // Invariant-culture parsing accepts forms such as 2024/05/10 regardless of the
            // machine's culture. Null gives false.
            return s != null && DateTime.TryParse(s, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out d);
        }

        //==============================================================================
        // 関数 dateShort8
        //
        // 引数  日付文字列（yyyy/MM/dd）
        // 戻値　yy/MM/dd（日付でなければそのまま）
        //==============================================================================
        public string dateShort8(string s)
        {
            // Only a 10-character date is shortened, so 2024/05/10 gives 24/05/10. 2024/5/1 passes
            // isDate but comes back unchanged.
            if (isDate(s) && s.Length == 10)
            {
                return s.Substring(2, 8);
            }
            return s;
        }

        //==============================================================================
        // 関数 timeNow / timeToDay
        //
        // 引数  なし
        // 戻値　現在日時 yyyy/MM/dd HH:mm:ss、今日 yyyy/MM/dd
        //==============================================================================
        public string timeNow()
        {
            // Invariant culture keeps "/" and ":" as the separators whatever the current culture
            // is.
            return DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);
        }

        public string timeToDay()
        {
            return DateTime.Now.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture);
        }

        //==============================================================================
        // 関数 getYYMMDD
        //
        // 引数  年、月、日
        // 戻値　yyyy/MM/dd（日がその月にないときは月末）
        //==============================================================================
        public string getYYMMDD(int y, int m, int d)
        {
            // An invalid year or month returns "". A day past the month's end is clamped, so
            // (2023, 2, 31) gives 2023/02/28.
            if (y < 1 || m < 1 || m > 12)
            {
                return "";
            }
            int last = DateTime.DaysInMonth(y, m);
            if (d > last)
            {
                d = last;
            }
            return y.ToString("0000") + "/" + m.ToString("00") + "/" + d.ToString("00");
        }

        //==============================================================================
        // 関数 GetYMD
        //
        // 引数  日付文字列
        // 戻値　年月（日付でなければ enabled=false）
        //==============================================================================
        public YMD GetYMD(string s)
        {
            YMD ret = new YMD();
            DateTime d;
            // Uses the same parsing as isDate, so any string isDate accepts gives enabled true.
            if (s != null && DateTime.TryParse(s, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out d))
            {
                ret.y = d.Year;
                ret.m = d.Month;
                ret.enabled = true;
            }
            return ret;
        }

        //==============================================================================
        // 関数 getMonthGatsudo
        //
        // 引数  日付、締日（30以上は月末締め）、年（戻り）、月（戻り）
        // 戻値　なし（締日を過ぎた日は翌月度。日付でなければ 0, 0）
        //==============================================================================
        public void getMonthGatsudo(string date, string shimebi, ref int y, ref int m)
        {
            // An unreadable closing day gives 0 through intValue. 0 is below every day, so every
            // date then moves to the next month.
            int sime = intValue(shimebi);
            YMD ymd = GetYMD(date);
            y = 0;
            m = 0;
            if (ymd.enabled)
            {
                y = ymd.y;
                m = ymd.m;
                // A closing day of 30 or more means month-end closing, and the date stays in its
                // own month. Otherwise a day after the closing day rolls over: 2024/12/25 with
                // closing day 20 gives 2025/01, while 2024/12/20 stays 2024/12.
                if (sime < 30 && sime < DateTime.Parse(date, System.Globalization.CultureInfo.InvariantCulture).Day)
                {
                    m++;
                    // December rolls into January of the next year.
                    if (m > 12)
                    {
                        y++;
                        m = 1;
                    }
                }
            }
        }

        //==============================================================================
        // 関数 getMonthDay
        //
        // 引数  年、月（月度）、締日、開始日（戻り）、終了日（戻り）
        // 戻値　なし（締日20の5月度は 04/21～05/20、月末締めは 05/01～05/31）
        //==============================================================================
        public void getMonthDay(int y, int m, string shimebi, ref string d1, ref string d2)
        {
            int sime = intValue(shimebi);
            // With closing day 20 and billing month 2025/01, d2 is 2025/01/20, the previous month
            // is 2024/12, and d1 is 2024/12/20 plus one day, 2024/12/21.
            if (sime < 30)
            {
                // getYYMMDD clamps, so in February 2023 a closing day of 29 becomes 2023/02/28.
                d2 = getYYMMDD(y, m, sime);
                m--;
                if (m < 1)
                {
                    y--;
                    m = 12;
                }
                // 前月の締日の翌日（2月の29日締めは 03/01 から）
                d1 = DateTime.Parse(getYYMMDD(y, m, sime), System.Globalization.CultureInfo.InvariantCulture).AddDays(1).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture);
            }
            else
            {
                // Month-end closing uses day 1 and day 31, with 31 clamped: 2024/02 gives
                // 2024/02/01 to 2024/02/29.
                d1 = getYYMMDD(y, m, 1);
                d2 = getYYMMDD(y, m, 31);
            }
        }
        #endregion

        #region ネット
        //==============================================================================
        // 関数 chkInterNet
        //
        // 引数  なし
        // 戻値　true : ネットワークにつながっている
        //==============================================================================
        public bool chkInterNet()
        {
            try
            {
                // Reports only whether some network interface is available, not whether a remote
                // host answers. Any exception gives false.
                return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable();
            }
            catch (Exception)
            {
                return false;
            }
        }
        #endregion
    }
}
