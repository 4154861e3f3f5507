/*
 * Extends ListView so that it reports when the first visible row changes. After the base control
 * has handled a key release, a scroll-bar message or a mouse-wheel message, WndProc calls
 * topIndexChk. That method compares the current top row with the last one seen, kept in topIndex,
 * and raises TopIndexChanged only when the two differ.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace hm6
{
    /// <summary>
    /// 検索結果用の仮想ListView（先頭行が変わったときに TopIndexChanged を出す）
    /// </summary>
    public class LVSearch : ListView
    {
        public delegate void _TopIndexChanged(object sender);

        public event _TopIndexChanged TopIndexChanged;

        /// <summary>
        /// 仮想モードで選ばれている行
        /// </summary>
        public List<int> VirtualSelectedItems { get; set; }

        /// <summary>
        /// -1 means no row is known yet, and topIndexChk also yields -1 when the list is empty or
        /// TopItem is null or throws. The event therefore fires once when rows first appear, for
        /// example going from -1 to 0.
        /// </summary>
        private int topIndex = -1;

        private const int WM_KEYUP = 0x0101;
        private const int WM_VSCROLL = 0x0115;
        private const int WM_MOUSEWHEEL = 0x020A;

        public LVSearch()
        {
            DoubleBuffered = true;
        }

        protected override void WndProc(ref Message m)
        {
            // The base call runs first so the list has already scrolled when TopItem is read.
            base.WndProc(ref m);

            switch (m.Msg)
            {
                case WM_KEYUP:
                case WM_VSCROLL:
                case WM_MOUSEWHEEL:
                    topIndexChk();
                    break;
            }
        }

        //==============================================================================
        // 関数 topIndexChk
        //
        // 引数  なし
        // 戻値　なし（先頭行が変わっていれば TopIndexChanged）
        //==============================================================================
        private void topIndexChk()
        {
            int i = -1;
            try
            {
                if (Items.Count > 0 && TopItem != null)
                {
                    i = TopItem.Index;
                }
            }
            catch (Exception)
            {
            }
            if (i != topIndex)
            {
                topIndex = i;
                if (TopIndexChanged != null)
                {
                    TopIndexChanged(this);
                }
            }
        }
    }
}
