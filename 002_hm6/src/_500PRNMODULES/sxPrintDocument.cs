/*
 * Extends PrintDocument with an optional progress bar and an optional button that cancels the job.
 * OnBeginPrint resets the stop flag and the page counter and attaches the button handler.
 * OnPrintPage advances the bar and pumps messages so that a click can set Stop. OnEndPrint
 * detaches the handler.
 */
using System;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace _500PRNMODULES
{
    /// <summary>
    /// 進行表示と中止ボタンつきのPrintDocument
    /// </summary>
    public class sxPrintDocument : PrintDocument
    {
        public int PrnMax;          //最終用紙ページ番号
        public int PrnKensu;        //一部あたり用紙印刷枚数
        public ProgressBar PB1;     //プログレスバー
        public Button BUTTON1;      //中止ボタン
        public Label TOTALPAGELABEL; //全体枚数ラベル
        public bool Stop;           //中止された

        private int page;

        public sxPrintDocument()
        {
        }

        protected override void OnBeginPrint(PrintEventArgs e)
        {
            Stop = false;
            page = 0;
            if (PB1 != null)
            {
                PB1.Minimum = 0;
                // The maximum is at least 1, so a PrnMax of 0 still gives a valid bar range.
                PB1.Maximum = Math.Max(PrnMax, 1);
                PB1.Value = 0;
                PB1.Visible = true;
            }
            if (BUTTON1 != null)
            {
                // Removing the handler before adding it keeps exactly one handler when the same
                // document prints more than once.
                BUTTON1.Click -= new EventHandler(stopClick);
                BUTTON1.Click += new EventHandler(stopClick);
            }
            base.OnBeginPrint(e);
        }

        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            // The base call runs first so the page handler sets HasMorePages before Stop can
            // override it.
            base.OnPrintPage(e);

            page++;
            if (PB1 != null)
            {
                PB1.Value = Math.Min(page, PB1.Maximum);
                PB1.Refresh();
            }
            // DoEvents lets a pending click on BUTTON1 run stopClick while the job is running.
            Application.DoEvents();
            if (Stop)
            {
                e.HasMorePages = false;
            }
        }

        protected override void OnEndPrint(PrintEventArgs e)
        {
            if (BUTTON1 != null)
            {
                BUTTON1.Click -= new EventHandler(stopClick);
            }
            base.OnEndPrint(e);
        }

        private void stopClick(object sender, EventArgs e)
        {
            Stop = true;
        }
    }
}
