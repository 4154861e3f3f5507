/*
 * Print preview window for any PrintDocument, with function-key buttons to print, zoom in, zoom
 * out, change printer settings and close. The constructor restores the size and zoom stored under
 * regKey, hooks QueryPageSettings and hands the document to the PrintPreviewControl. The
 * document's original PrintController is kept so that printing from the preview, and closing the
 * window, can put it back. On closing, the hook is removed, the controller is restored and the
 * size and zoom are saved.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using _900VB6LIKEMODULES;

namespace _500PRNMODULES
{
    /// <summary>
    /// 印刷プレビュー（画面の位置と大きさ、倍率は regKey に記憶）
    /// </summary>
    public class wndOutputPrnPreview : Form
    {
        public delegate void printerSetting();

        private System.ComponentModel.IContainer components = null;
        internal Panel panel1;
        internal PrintPreviewControl ppc;
        internal Button Button1;
        internal Button Button3;
        internal Button Button4;
        internal Button Button5;
        internal Button Button9;

        private string regKey;
        private PrintDocument pd;
        private PrintController prnController; //プレビューの後の印刷用（プレビューが差し替える）
        private printerSetting prnSet;
        private _900_VB6Modules v6;

        public wndOutputPrnPreview(string title, string _regKey, PrintDocument _pd, printerSetting _prnSet, Icon icon,
            Image Ba, Image Bb, Image Bc, Image info1, Image info2, Image info3, Image info4)
        {
            InitializeComponent();

            regKey = _regKey;
            pd = _pd;
            // The controller is captured before ppc gets the document, so it is the one the caller
            // supplied.
            prnController = pd.PrintController;
            prnSet = _prnSet;
            v6 = new _900_VB6Modules(Ba, Bb, Bc, info1, info2, info3, info4);

            Text = title;
            Icon = icon;

            // Only a positive width and height are applied; otherwise the designed 800×600 client
            // size stays.
            int width = v6.intValue(v6._getini(regKey, "WIDTH"));
            int height = v6.intValue(v6._getini(regKey, "HEIGHT"));
            if (width > 0 && height > 0)
            {
                Size = new Size(width, height);
            }
            // Zoom is stored as a percentage, with 0 meaning automatic (see WndClosing); for
            // example 150 gives 1.5.
            int zoom = v6.intValue(v6._getini(regKey, "ZOOM"));
            if (zoom > 0)
            {
                ppc.AutoZoom = false;
                ppc.Zoom = zoom / 100d;
            }
            v6.windowSetCenter(this);
            v6.windowButtonInitialize(this);

            // The handler is attached before the document reaches the preview so that the first
            // page layout already goes through it.
            pd.QueryPageSettings += PreviewPageSettings;
            ppc.Document = pd;

            KeyPreview = true;
            KeyDown += FormKeyDown;
            FormClosing += WndClosing;
        }

        private void FormKeyDown(object sender, KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.F1:
                    functionMenu(1);
                    break;
                case Keys.F3:
                    functionMenu(3);
                    break;
                case Keys.F4:
                    functionMenu(4);
                    break;
                case Keys.F5:
                    functionMenu(5);
                    break;
                case Keys.F9:
                case Keys.Escape:
                    functionMenu(9);
                    break;
            }
        }

        /// <summary>
        /// 1:印刷 3:拡大 4:縮小 5:プリンタ設定 9:閉じる
        /// </summary>
        private void functionMenu(int index)
        {
            switch (index)
            {
                case 1:
                    // The caller's controller is restored so that Print goes to the printer rather
                    // than the preview. InvalidatePreview then rebuilds the preview pages.
                    pd.PrintController = prnController;
                    pd.Print();
                    ppc.InvalidatePreview();
                    break;
                case 3:
                    ppc.AutoZoom = false;
                    // Each step multiplies or divides by 1.25, so two steps in from 1.0 give
                    // 1.5625.
                    ppc.Zoom = zoomNow() * 1.25;
                    break;
                case 4:
                    ppc.AutoZoom = false;
                    ppc.Zoom = zoomNow() / 1.25;
                    break;
                case 5:
                    if (prnSet != null)
                    {
                        prnSet();
                    }
                    ppc.InvalidatePreview();
                    break;
                case 9:
                    Close();
                    break;
            }
        }

        /// <summary>
        /// 今の倍率（自動の間、Mono の Zoom は 0：Mono の自動の倍率を返す。幅に合わせ、高さは Rows+1 ページ分に収める、間は 8）
        /// </summary>
        private double zoomNow()
        {
            if (ppc.Zoom > 0)
            {
                return ppc.Zoom;
            }
            PaperSize p = pd.DefaultPageSettings.PaperSize;
            // w is the printed width in hundredths of an inch, and p.Width + p.Height - w is the
            // printed height. Example: 827×1169 portrait in an 800×600 client with one column and
            // one row: min(784/827, 576/2/1169) ≈ min(0.948, 0.246) = 0.246.
            int w = pd.DefaultPageSettings.Landscape ? p.Height : p.Width;
            return Math.Min((ppc.ClientSize.Width - 16d) / ppc.Columns / w, (ppc.ClientSize.Height - 16d - 8 * ppc.Rows) / (ppc.Rows + 1) / (p.Width + p.Height - w));
        }

        /// <summary>
        /// プレビューの間だけ、横向きの用紙を縦横入れ替えた縦向きにする（Mono のプレビューは横向きでも縦の用紙に描く）
        /// </summary>
        private void PreviewPageSettings(object sender, QueryPageSettingsEventArgs e)
        {
            // Pages are turned only while a controller other than prnController is set, that is,
            // during preview, so real printing keeps landscape.
            if (pd.PrintController != prnController && e.PageSettings.Landscape)
            {
                PaperSize p = e.PageSettings.PaperSize;
                // For example, 827×1169 landscape becomes 1169×827 portrait.
                e.PageSettings.PaperSize = new PaperSize(p.PaperName, p.Height, p.Width);
                e.PageSettings.Landscape = false;
            }
        }

        private void WndClosing(object sender, FormClosingEventArgs e)
        {
            // Detaching here leaves the document without the preview's page hook and with its
            // original controller for later printing.
            pd.QueryPageSettings -= PreviewPageSettings;
            pd.PrintController = prnController;
            // Size is saved only in the normal state, so maximized or minimized dimensions are not
            // remembered.
            if (WindowState == FormWindowState.Normal)
            {
                v6._putini(regKey, "WIDTH", Width.ToString());
                v6._putini(regKey, "HEIGHT", Height.ToString());
            }
            // Automatic zoom is stored as 0; any other zoom is truncated to a percentage, for
            // example 1.5625 gives 156.
            v6._putini(regKey, "ZOOM", ppc.AutoZoom ? "0" : ((int)(ppc.Zoom * 100)).ToString());
        }

        private void Button1_Click(object sender, EventArgs e)
        {
            functionMenu(1);
        }

        private void Button3_Click(object sender, EventArgs e)
        {
            functionMenu(3);
        }

        private void Button4_Click(object sender, EventArgs e)
        {
            functionMenu(4);
        }

        private void Button5_Click(object sender, EventArgs e)
        {
            functionMenu(5);
        }

        private void Button9_Click(object sender, EventArgs e)
        {
            functionMenu(9);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds a 123×25 bold button at (x, 5); the callers space the buttons 128 pixels apart.
        /// </summary>
        private Button button(string name, string text, int x, EventHandler click)
        {
            Button b = new Button();
            b.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            b.Location = new Point(x, 5);
            b.Name = name;
            b.Size = new Size(123, 25);
            b.Text = text;
            b.UseVisualStyleBackColor = true;
            b.Click += click;
            return b;
        }

        private void InitializeComponent()
        {
            panel1 = new Panel();
            ppc = new PrintPreviewControl();
            Button1 = button("Button1", "F1:印刷", 5, Button1_Click);
            Button3 = button("Button3", "F3:拡大", 133, Button3_Click);
            Button4 = button("Button4", "F4:縮小", 261, Button4_Click);
            Button5 = button("Button5", "F5:ﾌﾟﾘﾝﾀ設定", 389, Button5_Click);
            Button9 = button("Button9", "F9:閉じる", 517, Button9_Click);
            panel1.SuspendLayout();
            SuspendLayout();
            // 
            // panel1
            // 
            panel1.Controls.Add(Button1);
            panel1.Controls.Add(Button3);
            panel1.Controls.Add(Button4);
            panel1.Controls.Add(Button5);
            panel1.Controls.Add(Button9);
            panel1.Dock = DockStyle.Top;
            panel1.Name = "panel1";
            panel1.Size = new Size(800, 35);
            // 
            // ppc
            // 
            ppc.AutoZoom = true;
            ppc.Dock = DockStyle.Fill;
            ppc.Name = "ppc";
            // 
            // wndOutputPrnPreview
            // 
            AutoScaleDimensions = new SizeF(96F, 96F);
            AutoScaleMode = AutoScaleMode.Dpi;
            ClientSize = new Size(800, 600);
            Controls.Add(ppc);
            Controls.Add(panel1);
            Name = "wndOutputPrnPreview";
            ShowInTaskbar = false;
            panel1.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
