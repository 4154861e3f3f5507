/*
 * Lays out a printed page as a grid of 137 columns by 39 rows and draws text, filled boxes and
 * ruled grids at grid coordinates. prnBasicSettingInitialize must run first on each page: it turns
 * the page margins and the printer DPI into a PRNBASICSETTING that holds the origin and the cell
 * size in pixels. Every drawing method takes that struct and maps column x and row y to left +
 * x·xUnit and top + y·yUnit. prnGetEnabledPrinter chooses the printer name to use.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;

namespace _500PRNMODULES
{
    /// <summary>
    /// 升目印刷（横 0～136 桁、縦は行単位。1桁＝半角1文字）
    /// </summary>
    public class _500_Prn
    {
        public static string fontGothic = "ＭＳ ゴシック";

        private const float XMAX = 137;  //横の桁数（0～136）
        private const float YMAX = 39;   //縦の行数（0～38）

        /// <summary>
        /// 1ページの印刷基準（左上の位置、1桁と1行の大きさ、升目に合わせた文字の大きさ）
        /// </summary>
        public struct PRNBASICSETTING
        {
            public float left;
            public float top;
            public float xUnit;
            public float yUnit;
            public Font font;
            public float size;
        }

        //==============================================================================
        // 関数 prnGetEnabledPrinter
        //
        // 引数  プリンタ名
        // 戻値　使えるプリンタ名（インストールされていなければ既定のプリンタ）
        //==============================================================================
        public string prnGetEnabledPrinter(string name)
        {
            // The match is exact and case-sensitive against the installed names, so a null, empty
            // or unknown name falls through to the default printer.
            foreach (string s in PrinterSettings.InstalledPrinters)
            {
                if (s.Equals(name))
                {
                    return s;
                }
            }
            // A new PrinterSettings points at the system default printer.
            return new PrinterSettings().PrinterName;
        }

        //==============================================================================
        // 関数 prnBasicSettingInitialize
        //
        // 引数  PrintPageEventArgs、Graphics（PageUnit=Pixel）、フォント
        // 戻値　PRNBASICSETTING（余白の内側を 137桁×39行 に割る）
        //==============================================================================
        public PRNBASICSETTING prnBasicSettingInitialize(PrintPageEventArgs e, Graphics g, Font f)
        {
            PRNBASICSETTING ps = new PRNBASICSETTING();

            // 用紙と余白は 1/100インチ（用紙の大きさは余白の内側と余白から求める：横向きでも縦の値を返す環境がある）
            float dx = g.DpiX / 100f;
            // dx and dy convert hundredths of an inch to pixels; at 600 dpi both are 6.
            float dy = g.DpiY / 100f;
            Margins m = e.PageSettings.Margins;
            // The drawable area is inset a further 20 hundredths of an inch inside each margin.
            float left = m.Left + 20;
            float top = m.Top + 20;
            // MarginBounds.Width plus both margins is the paper width. Example for a letter page
            // of 850 with margins of 100: 650 + 200 - 120 - 20 = 710.
            float width = e.MarginBounds.Width + m.Left + m.Right - left - 20;
            float height = e.MarginBounds.Height + m.Top + m.Bottom - top - 20;

            ps.left = left * dx;
            ps.top = top * dy;
            // Continuing the example at 600 dpi: left = 120·6 = 720 px and xUnit = 710·6/137 ≈
            // 31.1 px.
            ps.xUnit = width * dx / XMAX;
            // For a height of 1100 with margins of 100: height = 900 + 200 - 120 - 20 = 960, so
            // yUnit = 960·6/39 ≈ 147.7 px. Then size = min(62.2, 118.2) = 62.2.
            ps.yUnit = height * dy / YMAX;

            // 半角1文字が1桁に収まり、1行の高さを越えない大きさ
            ps.size = Math.Min(ps.xUnit * 2f, ps.yUnit * 0.8f);
            // prn2ge uses only the family and style of ps.font; the drawing size always comes from
            // ps.size.
            ps.font = f;
            return ps;
        }

        //==============================================================================
        // 関数 prn2ge
        //
        // 引数  桁、行、文字列、Graphics、フォント、ブラシ、PRNBASICSETTING
        // 戻値　なし
        //==============================================================================
        public void prn2ge(float x, float y, string s, Graphics g, Font f, Brush b, PRNBASICSETTING ps)
        {
            // 文字は輪郭（GraphicsPath）で描く：線と同じ座標で印刷される（Mono の印刷は DrawString の位置がずれる）
            using (GraphicsPath gp = new GraphicsPath())
            {
                // The text box is taken as 1.1 × size tall and centered in its row. In the example
                // the offset is (147.7 - 68.4)/2 ≈ 39.6 px below the row top.
                gp.AddString(s, ps.font.FontFamily, (int)ps.font.Style, ps.size, new PointF(ps.left + x * ps.xUnit, ps.top + y * ps.yUnit + (ps.yUnit - ps.size * 1.1f) / 2f), StringFormat.GenericDefault);
                g.FillPath(b, gp);
            }
        }

        //==============================================================================
        // 関数 prnL3geBox
        //
        // 引数  桁1、行1、桁2、行2、Graphics、フォント、ブラシ、PRNBASICSETTING
        // 戻値　なし（範囲を塗りつぶす）
        //==============================================================================
        public void prnL3geBox(float x1, float y1, float x2, float y2, Graphics g, Font f, Brush b, PRNBASICSETTING ps)
        {
            // The box covers whole cells from (x1, y1) up to (x2, y2); for example 0,0,10,1 fills
            // the first ten columns of row 0.
            g.FillRectangle(b, ps.left + x1 * ps.xUnit, ps.top + y1 * ps.yUnit, (x2 - x1) * ps.xUnit, (y2 - y1) * ps.yUnit);
        }

        //==============================================================================
        // 関数 prnL3geMatrix
        //
        // 引数  区切りの桁（左端～右端）、行（1行分）または行1～行2、Graphics、フォント、ペン、PRNBASICSETTING
        // 戻値　なし（罫線で升目を引く）
        //==============================================================================
        public void prnL3geMatrix(float[] xs, float y, Graphics g, Font f, Pen p, PRNBASICSETTING ps)
        {
            // The one-row form spans row y to row y + 1.
            prnL3geMatrix(xs, y, y + 1, g, f, p, ps);
        }

        public void prnL3geMatrix(float[] xs, float y1, float y2, Graphics g, Font f, Pen p, PRNBASICSETTING ps)
        {
            // xs must hold at least one entry. Its first and last entries set the ends of the
            // horizontal lines, and every entry, ends included, gets a vertical line. For example,
            // xs = {0, 10, 30} with rows 2 to 5 gives two horizontal lines and three vertical
            // lines.
            float top = ps.top + y1 * ps.yUnit;
            float bottom = ps.top + y2 * ps.yUnit;
            float left = ps.left + xs[0] * ps.xUnit;
            float right = ps.left + xs[xs.Length - 1] * ps.xUnit;

            g.DrawLine(p, left, top, right, top);
            g.DrawLine(p, left, bottom, right, bottom);
            foreach (float x in xs)
            {
                g.DrawLine(p, ps.left + x * ps.xUnit, top, ps.left + x * ps.xUnit, bottom);
            }
        }
    }
}
