/*
 * Shows a wait window that lists lock entries five at a time (number, name, IP, time) and checks
 * every 500 ms whether each entry's file under dataPath still exists. The constructor copies the
 * caller's parallel arrays into fixed 200-slot arrays and fills the rows. FormShown records the
 * start time and starts timer1. Each timer1_Tick keeps waiting, deletes files whose wait has run
 * out, or closes the form once no file is left. After more than 10 seconds of waiting CMD appears,
 * and clicking it deletes every remaining file and closes at once.
 */
#pragma warning disable 0219

using _900VB6LIKEMODULES;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace _900VB6LIKEMODULES {
    public class wndDBWait : Form {

        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.Button CMD;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.VScrollBar VScroll1;
        internal System.Windows.Forms.Label TLbl5;
        internal System.Windows.Forms.Label TLbl4;
        internal System.Windows.Forms.Label TLbl3;
        internal System.Windows.Forms.Label TLbl2;
        internal System.Windows.Forms.Label TLbl1;
        internal System.Windows.Forms.Label ILbl5;
        internal System.Windows.Forms.Label ILbl4;
        internal System.Windows.Forms.Label ILbl3;
        internal System.Windows.Forms.Label ILbl2;
        internal System.Windows.Forms.Label ILbl1;
        internal System.Windows.Forms.Label CLbl5;
        internal System.Windows.Forms.Label CLbl4;
        internal System.Windows.Forms.Label CLbl3;
        internal System.Windows.Forms.Label CLbl2;
        internal System.Windows.Forms.Label CLbl1;
        internal System.Windows.Forms.Label NLbl5;
        internal System.Windows.Forms.Label NLbl4;
        internal System.Windows.Forms.Label NLbl3;
        internal System.Windows.Forms.Label NLbl2;
        internal System.Windows.Forms.Label NLbl1;
        private System.Windows.Forms.Timer timer1;
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Helper instance that all string, file and tab calls in this form go through.
        /// </summary>
        private _900_VB6Modules v6 = new _900_VB6Modules();

        /// <summary>
        /// Set in FormShown; every elapsed-time check measures from this moment, not from
        /// construction.
        /// </summary>
        DateTime startTime;

        /// <summary>
        /// Index of the entry shown in the first row; dataView displays entries pt to pt+4.
        /// </summary>
        int pt;
        string[] clNo = new string[200];
        string[] clName = new string[200];
        string[] clIP = new string[200];
        string[] clTime = new string[200];
        string[] clFileName = new string[200];
        /// <summary>
        /// Number of filled slots; loops over the arrays stop here, not at 200.
        /// </summary>
        int CLWCONTSize;

        string dataPath = "";
        string cl = "";

        /// <summary>
        /// One shared generator, so repeated draws within a tick give different values.
        /// </summary>
        System.Random cRandom = new System.Random();

        //*******************************************
        //	Constructor (initialize class)
        //*******************************************
        public wndDBWait(
            string _dataPath, string _cl,
            string[] _clNo, string[] _clName,
            string[] _clIP, string[] _clTime, string[] _clFileName, int _Size,
            Image _Ba, Image _Bb, Image _Bc)
            : base() {

            // Required by the Windows Form Designer
            InitializeComponent();

            try {
                this.Cursor = Cursors.WaitCursor;
                this.Icon = null;

                v6.windowSetTabs(this);

                // These handlers are attached here in addition to those the designer wires in
                // InitializeComponent.
                this.Shown += new System.EventHandler(this.FormShown);
                this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.FormKeyDown);
                this.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.FormKeyPress);

                this.Cursor = Cursors.Default;

                // Lets the form receive key events before the focused control, which FormKeyPress
                // needs.
                this.KeyPreview = true;

                dataPath = _dataPath;
                cl = _cl;
                CLWCONTSize = 0;
                // _Size must not exceed 200 or the length of any passed array; otherwise the copy
                // throws and the empty catch skips all setup after it.
                for (int I = 0; I < _Size; I++) {
                    clNo[CLWCONTSize] = _clNo[I];
                    clName[CLWCONTSize] = _clName[I];
                    clIP[CLWCONTSize] = _clIP[I];
                    clTime[CLWCONTSize] = _clTime[I];
                    clFileName[CLWCONTSize] = _clFileName[I];
                    CLWCONTSize++;
                }

                pt = 0;
                // The scroll bar only appears when entries do not fit the five rows; for example,
                // 8 entries give a range of 0 to 7 with a page of 5.
                if (CLWCONTSize > 5) {
                    VScroll1.Minimum = 0;
                    VScroll1.Maximum = CLWCONTSize - 1;
                    VScroll1.SmallChange = 1;
                    VScroll1.LargeChange = 5;
                    VScroll1.Visible = true;
                }
                else {
                    VScroll1.Visible = false;
                }
                dataView();

                // CMD stays hidden until timer1_Tick has waited more than 10 seconds.
                CMD.Visible = false;
            }
            catch {
            }
        }

        private void FormShown(object sender, System.EventArgs e) {

            // Elapsed time counts from when the form is visible, so slow construction does not use
            // up any wait.
            this.startTime = System.DateTime.Now;

            // Paints the form before polling starts, so the list is visible during the first wait.
            this.Refresh();
            Application.DoEvents();

            timer1.Interval = 500;
            timer1.Enabled = true;
        }

        private void dataView() {
            try {
                // Blanks any row past the last entry; for example, with pt 0 and 3 entries, rows 4
                // and 5 are emptied.
                for (int I = 0; I < 5; I++) {
                    int J = pt + I;
                    if (J < CLWCONTSize) {
                        NLbl(I + 1).Text = clNo[J];
                        CLbl(I + 1).Text = v6.prnLeftStr(v6.vbStrNarrow(clName[J]), 11);
                        ILbl(I + 1).Text = v6.prnLeftStr(v6.vbStrNarrow(clIP[J]), 19);
                        // Trims the stored time to fit the 14-character layout of the "99/99/99
                        // 99:99" placeholder.
                        TLbl(I + 1).Text = v6.leftStr(v6.rightStr(clTime[J], 17), 14);
                    }
                    else {
                        NLbl(I + 1).Text = "";
                        CLbl(I + 1).Text = "";
                        ILbl(I + 1).Text = "";
                        TLbl(I + 1).Text = "";
                    }
                }
            }
            catch {
            }
        }

        private Label NLbl(int index) {
            // Finds the label by its designer Name; an index outside 1 to 5 yields null, and the
            // caller's catch absorbs the resulting exception.
            return (Label)this.Controls["NLbl" + index];
        }

        private Label CLbl(int index) {
            return (Label)this.Controls["CLbl" + index];
        }

        private Label ILbl(int index) {
            return (Label)this.Controls["ILbl" + index];
        }

        private Label TLbl(int index) {
            return (Label)this.Controls["TLbl" + index];
        }

        private void FormKeyDown(object sender, KeyEventArgs e) {
            switch (e.KeyCode) {
                case Keys.Return:
                    break;
                case Keys.Escape:
                    break;
                case Keys.Prior:
                    break;
                case Keys.Next:
                    break;
                case Keys.Up:
                    break;
                case Keys.Right:
                    break;
                case Keys.Down:
                    break;
                case Keys.F1:
                    break;
                case Keys.F2:
                    break;
                case Keys.F3:
                    break;
                case Keys.F4:
                    break;
                case Keys.F5:
                    break;
                case Keys.F6:
                    break;
                case Keys.F7:
                    break;
                case Keys.F8:
                    break;
                case Keys.F9:
                    break;
                case Keys.F10:
                    break;
                case Keys.F11:
                    break;
                case Keys.F12:
                    break;
            }
        }

        private void FormKeyPress(object sender, KeyPressEventArgs e) {

            // Marking Enter, Escape and Tab as handled keeps these keys from acting on the
            // controls while the form waits.
            if (e.KeyChar == '\r') e.Handled = true;
            if (e.KeyChar == 27) e.Handled = true;
            if (e.KeyChar == '\t') e.Handled = true;
        }

        private void CMD_Click(System.Object eventSender, System.EventArgs eventArgs) {

            try {
                Application.DoEvents();
                // Acts only once CMD has been revealed, after the 10-second wait.
                if (CMD.Visible == true) {
                    // Stops polling first, so no tick rescans the entries while they are being
                    // deleted.
                    timer1.Enabled = false;
                    for (int I = 0; I < CLWCONTSize; I++) {
                        // Deletes every file that still exists, whatever its remaining wait, then
                        // closes.
                        if (clFileName[I].Length > 0
                        && v6.lenDir(dataPath + clFileName[I]) == true) {
                            // 排他ファイルを削除
                            v6.kill(dataPath + clFileName[I]);

                            clNo[I] = "";
                            clName[I] = "";
                            clIP[I] = "";
                            clTime[I] = "";
                            clFileName[I] = "";
                        }
                    }

                    // 終了
                    Close();
                }
            }
            catch {
            }
        }

        /// <summary>
        /// Each call handles one polling round; the timer is switched off at the start so that
        /// DoEvents below cannot start a second round inside this one.
        /// </summary>
        private void timer1_Tick(object sender, EventArgs e) {
            // タイマのプロパティ=FALSEで、当プロシージャの呼出し可能にしておく
            timer1.Enabled = false;

            // スレッド解除フラグ
            int FLG = 0;
            // 現在時刻
            System.DateTime TME = System.DateTime.Now;

            // 通し番号（管理Ｓｅｒｖｅｒのみ＝通常）
            int CL000 = 1;
            // 通し番号（Ｓｅｒｖｅｒ－Ｓｅｒｖｅｒ間の通信開通待ち）
            int CL001 = 3;

            try {
                int WCL = 1;

                Application.DoEvents();

                // FLG counts files that must still be waited for; an entry whose file is gone or
                // was just deleted is cleared, so later rounds skip it.
                for (int I = 0; I < CLWCONTSize; I++) {
                    if (clFileName[I].Length > 0
                    && v6.lenDir(dataPath + clFileName[I]) == true) {
                        // The entry whose number matches cl waits only 1 second; any other entry
                        // waits 3 plus a fresh draw from 0 to 29 each round, so 3 to 32 seconds.
                        if (v6.intValue(clNo[I]) == v6.intValue(cl)) {
                            WCL = CL000;
                        }
                        else {
                            int w2 = cRandom.Next(30);
                            WCL = CL001 + w2;
                        }
                        TimeSpan ts = startTime.Subtract(TME);
                        // Example: 5 seconds have passed and the draw is 10, so WCL is 13 and the
                        // file is kept; with a draw of 0, WCL is 3 and the file is deleted.
                        if (Math.Abs(ts.TotalSeconds) < WCL) {
                            FLG++;
                        }
                        else {
                            // 排他ファイルを削除
                            v6.kill(dataPath + clFileName[I]);

                            clNo[I] = "";
                            clName[I] = "";
                            clIP[I] = "";
                            clTime[I] = "";
                            clFileName[I] = "";
                        }
                    }
                    else {
                        clNo[I] = "";
                        clName[I] = "";
                        clIP[I] = "";
                        clTime[I] = "";
                        clFileName[I] = "";
                    }
                }
            }
            catch {
            }

            // If an exception ends the loop early, FLG holds only the count reached so far, and a
            // count of 0 still closes the form.
            if (FLG > 0) {
                TimeSpan ts = startTime.Subtract(TME);
                // Reveals the force button only after 10 seconds while files remain; the timer is
                // re-enabled either way.
                if (Math.Abs(ts.TotalSeconds) > 10) {
                    CMD.Visible = true;
                    CMD.Focus();
                }
                // タイマーのプロパティ=TRUEで、当ﾌﾟﾛｼｰｼﾞｬをくりかえし呼出できるようにしておく
                timer1.Enabled = true;
            }
            else {
                // No file is left to wait for, so the wait ends by closing the form.
                Close();
            }
        }

        //Form overrides dispose to clean up the component list.
        protected override void Dispose(bool disposing) {
            // Disposes timer1 through the components container, which owns it.
            if (disposing) {
                if (components != null) {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.
        //Do not modify it using the code editor.
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            this.Label3 = new System.Windows.Forms.Label();
            this.CMD = new System.Windows.Forms.Button();
            this.Label1 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.VScroll1 = new System.Windows.Forms.VScrollBar();
            this.TLbl5 = new System.Windows.Forms.Label();
            this.TLbl4 = new System.Windows.Forms.Label();
            this.TLbl3 = new System.Windows.Forms.Label();
            this.TLbl2 = new System.Windows.Forms.Label();
            this.TLbl1 = new System.Windows.Forms.Label();
            this.ILbl5 = new System.Windows.Forms.Label();
            this.ILbl4 = new System.Windows.Forms.Label();
            this.ILbl3 = new System.Windows.Forms.Label();
            this.ILbl2 = new System.Windows.Forms.Label();
            this.ILbl1 = new System.Windows.Forms.Label();
            this.CLbl5 = new System.Windows.Forms.Label();
            this.CLbl4 = new System.Windows.Forms.Label();
            this.CLbl3 = new System.Windows.Forms.Label();
            this.CLbl2 = new System.Windows.Forms.Label();
            this.CLbl1 = new System.Windows.Forms.Label();
            this.NLbl5 = new System.Windows.Forms.Label();
            this.NLbl4 = new System.Windows.Forms.Label();
            this.NLbl3 = new System.Windows.Forms.Label();
            this.NLbl2 = new System.Windows.Forms.Label();
            this.NLbl1 = new System.Windows.Forms.Label();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.SuspendLayout();
            // 
            // Label3
            // 
            this.Label3.BackColor = System.Drawing.Color.Transparent;
            this.Label3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label3.ForeColor = System.Drawing.SystemColors.MenuHighlight;
            this.Label3.Location = new System.Drawing.Point(217, 9);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(284, 32);
            this.Label3.TabIndex = 27;
            this.Label3.Text = "処理中。しばらくお待ちください。";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // CMD
            // 
            this.CMD.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.CMD.Location = new System.Drawing.Point(303, 162);
            this.CMD.Name = "CMD";
            this.CMD.Size = new System.Drawing.Size(198, 29);
            this.CMD.TabIndex = 26;
            this.CMD.Text = "  強制的に処理を続ける";
            this.CMD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.CMD.UseVisualStyleBackColor = true;
            this.CMD.Click += new System.EventHandler(this.CMD_Click);
            // 
            // Label1
            // 
            this.Label1.BackColor = System.Drawing.SystemColors.Highlight;
            this.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Label1.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label1.ForeColor = System.Drawing.Color.White;
            this.Label1.Location = new System.Drawing.Point(12, 9);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(199, 32);
            this.Label1.TabIndex = 25;
            this.Label1.Text = "ＤＢ排他Wait・・・";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // Label2
            // 
            this.Label2.BackColor = System.Drawing.SystemColors.Highlight;
            this.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Label2.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Label2.ForeColor = System.Drawing.Color.White;
            this.Label2.Location = new System.Drawing.Point(12, 44);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(475, 115);
            this.Label2.TabIndex = 28;
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // VScroll1
            // 
            this.VScroll1.Location = new System.Drawing.Point(481, 44);
            this.VScroll1.Name = "VScroll1";
            this.VScroll1.Size = new System.Drawing.Size(20, 115);
            this.VScroll1.TabIndex = 29;
            // 
            // TLbl5
            // 
            this.TLbl5.BackColor = System.Drawing.SystemColors.Highlight;
            this.TLbl5.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.TLbl5.ForeColor = System.Drawing.Color.White;
            this.TLbl5.Location = new System.Drawing.Point(346, 138);
            this.TLbl5.Name = "TLbl5";
            this.TLbl5.Size = new System.Drawing.Size(140, 22);
            this.TLbl5.TabIndex = 49;
            this.TLbl5.Text = "99/99/99 99:99";
            // 
            // TLbl4
            // 
            this.TLbl4.BackColor = System.Drawing.SystemColors.Highlight;
            this.TLbl4.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.TLbl4.ForeColor = System.Drawing.Color.White;
            this.TLbl4.Location = new System.Drawing.Point(346, 116);
            this.TLbl4.Name = "TLbl4";
            this.TLbl4.Size = new System.Drawing.Size(140, 22);
            this.TLbl4.TabIndex = 48;
            this.TLbl4.Text = "99/99/99 99:99";
            // 
            // TLbl3
            // 
            this.TLbl3.BackColor = System.Drawing.SystemColors.Highlight;
            this.TLbl3.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.TLbl3.ForeColor = System.Drawing.Color.White;
            this.TLbl3.Location = new System.Drawing.Point(346, 94);
            this.TLbl3.Name = "TLbl3";
            this.TLbl3.Size = new System.Drawing.Size(140, 22);
            this.TLbl3.TabIndex = 47;
            this.TLbl3.Text = "99/99/99 99:99";
            // 
            // TLbl2
            // 
            this.TLbl2.BackColor = System.Drawing.SystemColors.Highlight;
            this.TLbl2.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.TLbl2.ForeColor = System.Drawing.Color.White;
            this.TLbl2.Location = new System.Drawing.Point(346, 72);
            this.TLbl2.Name = "TLbl2";
            this.TLbl2.Size = new System.Drawing.Size(140, 22);
            this.TLbl2.TabIndex = 46;
            this.TLbl2.Text = "99/99/99 99:99";
            // 
            // TLbl1
            // 
            this.TLbl1.BackColor = System.Drawing.SystemColors.Highlight;
            this.TLbl1.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.TLbl1.ForeColor = System.Drawing.Color.White;
            this.TLbl1.Location = new System.Drawing.Point(346, 50);
            this.TLbl1.Name = "TLbl1";
            this.TLbl1.Size = new System.Drawing.Size(140, 22);
            this.TLbl1.TabIndex = 45;
            this.TLbl1.Text = "99/99/99 99:99";
            // 
            // ILbl5
            // 
            this.ILbl5.BackColor = System.Drawing.SystemColors.Highlight;
            this.ILbl5.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ILbl5.ForeColor = System.Drawing.Color.White;
            this.ILbl5.Location = new System.Drawing.Point(161, 138);
            this.ILbl5.Name = "ILbl5";
            this.ILbl5.Size = new System.Drawing.Size(189, 22);
            this.ILbl5.TabIndex = 44;
            this.ILbl5.Text = "12345678912345678900";
            // 
            // ILbl4
            // 
            this.ILbl4.BackColor = System.Drawing.SystemColors.Highlight;
            this.ILbl4.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ILbl4.ForeColor = System.Drawing.Color.White;
            this.ILbl4.Location = new System.Drawing.Point(161, 116);
            this.ILbl4.Name = "ILbl4";
            this.ILbl4.Size = new System.Drawing.Size(189, 22);
            this.ILbl4.TabIndex = 43;
            this.ILbl4.Text = "12345678912345678900";
            // 
            // ILbl3
            // 
            this.ILbl3.BackColor = System.Drawing.SystemColors.Highlight;
            this.ILbl3.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ILbl3.ForeColor = System.Drawing.Color.White;
            this.ILbl3.Location = new System.Drawing.Point(161, 94);
            this.ILbl3.Name = "ILbl3";
            this.ILbl3.Size = new System.Drawing.Size(189, 22);
            this.ILbl3.TabIndex = 42;
            this.ILbl3.Text = "12345678912345678900";
            // 
            // ILbl2
            // 
            this.ILbl2.BackColor = System.Drawing.SystemColors.Highlight;
            this.ILbl2.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ILbl2.ForeColor = System.Drawing.Color.White;
            this.ILbl2.Location = new System.Drawing.Point(161, 72);
            this.ILbl2.Name = "ILbl2";
            this.ILbl2.Size = new System.Drawing.Size(189, 22);
            this.ILbl2.TabIndex = 41;
            this.ILbl2.Text = "12345678912345678900";
            // 
            // ILbl1
            // 
            this.ILbl1.BackColor = System.Drawing.SystemColors.Highlight;
            this.ILbl1.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ILbl1.ForeColor = System.Drawing.Color.White;
            this.ILbl1.Location = new System.Drawing.Point(161, 50);
            this.ILbl1.Name = "ILbl1";
            this.ILbl1.Size = new System.Drawing.Size(189, 22);
            this.ILbl1.TabIndex = 40;
            this.ILbl1.Text = "12345678912345678900";
            // 
            // CLbl5
            // 
            this.CLbl5.BackColor = System.Drawing.SystemColors.Highlight;
            this.CLbl5.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.CLbl5.ForeColor = System.Drawing.Color.White;
            this.CLbl5.Location = new System.Drawing.Point(54, 138);
            this.CLbl5.Name = "CLbl5";
            this.CLbl5.Size = new System.Drawing.Size(114, 22);
            this.CLbl5.TabIndex = 39;
            this.CLbl5.Text = "CLIENT XXXX";
            // 
            // CLbl4
            // 
            this.CLbl4.BackColor = System.Drawing.SystemColors.Highlight;
            this.CLbl4.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.CLbl4.ForeColor = System.Drawing.Color.White;
            this.CLbl4.Location = new System.Drawing.Point(54, 116);
            this.CLbl4.Name = "CLbl4";
            this.CLbl4.Size = new System.Drawing.Size(114, 22);
            this.CLbl4.TabIndex = 38;
            this.CLbl4.Text = "CLIENT XXXX";
            // 
            // CLbl3
            // 
            this.CLbl3.BackColor = System.Drawing.SystemColors.Highlight;
            this.CLbl3.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.CLbl3.ForeColor = System.Drawing.Color.White;
            this.CLbl3.Location = new System.Drawing.Point(54, 94);
            this.CLbl3.Name = "CLbl3";
            this.CLbl3.Size = new System.Drawing.Size(114, 22);
            this.CLbl3.TabIndex = 37;
            this.CLbl3.Text = "CLIENT XXXX";
            // 
            // CLbl2
            // 
            this.CLbl2.BackColor = System.Drawing.SystemColors.Highlight;
            this.CLbl2.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.CLbl2.ForeColor = System.Drawing.Color.White;
            this.CLbl2.Location = new System.Drawing.Point(54, 72);
            this.CLbl2.Name = "CLbl2";
            this.CLbl2.Size = new System.Drawing.Size(114, 22);
            this.CLbl2.TabIndex = 36;
            this.CLbl2.Text = "CLIENT XXXX";
            // 
            // CLbl1
            // 
            this.CLbl1.BackColor = System.Drawing.SystemColors.Highlight;
            this.CLbl1.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.CLbl1.ForeColor = System.Drawing.Color.White;
            this.CLbl1.Location = new System.Drawing.Point(54, 50);
            this.CLbl1.Name = "CLbl1";
            this.CLbl1.Size = new System.Drawing.Size(114, 22);
            this.CLbl1.TabIndex = 35;
            this.CLbl1.Text = "CLIENT XXXX";
            // 
            // NLbl5
            // 
            this.NLbl5.BackColor = System.Drawing.SystemColors.Highlight;
            this.NLbl5.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.NLbl5.ForeColor = System.Drawing.Color.White;
            this.NLbl5.Location = new System.Drawing.Point(18, 138);
            this.NLbl5.Name = "NLbl5";
            this.NLbl5.Size = new System.Drawing.Size(36, 22);
            this.NLbl5.TabIndex = 34;
            this.NLbl5.Text = "000";
            // 
            // NLbl4
            // 
            this.NLbl4.BackColor = System.Drawing.SystemColors.Highlight;
            this.NLbl4.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.NLbl4.ForeColor = System.Drawing.Color.White;
            this.NLbl4.Location = new System.Drawing.Point(18, 116);
            this.NLbl4.Name = "NLbl4";
            this.NLbl4.Size = new System.Drawing.Size(36, 22);
            this.NLbl4.TabIndex = 33;
            this.NLbl4.Text = "000";
            // 
            // NLbl3
            // 
            this.NLbl3.BackColor = System.Drawing.SystemColors.Highlight;
            this.NLbl3.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.NLbl3.ForeColor = System.Drawing.Color.White;
            this.NLbl3.Location = new System.Drawing.Point(18, 94);
            this.NLbl3.Name = "NLbl3";
            this.NLbl3.Size = new System.Drawing.Size(36, 22);
            this.NLbl3.TabIndex = 32;
            this.NLbl3.Text = "000";
            // 
            // NLbl2
            // 
            this.NLbl2.BackColor = System.Drawing.SystemColors.Highlight;
            this.NLbl2.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.NLbl2.ForeColor = System.Drawing.Color.White;
            this.NLbl2.Location = new System.Drawing.Point(18, 72);
            this.NLbl2.Name = "NLbl2";
            this.NLbl2.Size = new System.Drawing.Size(36, 22);
            this.NLbl2.TabIndex = 31;
            this.NLbl2.Text = "000";
            // 
            // NLbl1
            // 
            this.NLbl1.BackColor = System.Drawing.SystemColors.Highlight;
            this.NLbl1.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.NLbl1.ForeColor = System.Drawing.Color.White;
            this.NLbl1.Location = new System.Drawing.Point(18, 50);
            this.NLbl1.Name = "NLbl1";
            this.NLbl1.Size = new System.Drawing.Size(36, 22);
            this.NLbl1.TabIndex = 30;
            this.NLbl1.Text = "000";
            // 
            // timer1
            // 
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // wndDBWait
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(506, 197);
            this.ControlBox = false;
            this.Controls.Add(this.VScroll1);
            this.Controls.Add(this.TLbl5);
            this.Controls.Add(this.TLbl4);
            this.Controls.Add(this.TLbl3);
            this.Controls.Add(this.TLbl2);
            this.Controls.Add(this.TLbl1);
            this.Controls.Add(this.ILbl5);
            this.Controls.Add(this.ILbl4);
            this.Controls.Add(this.ILbl3);
            this.Controls.Add(this.ILbl2);
            this.Controls.Add(this.ILbl1);
            this.Controls.Add(this.CLbl5);
            this.Controls.Add(this.CLbl4);
            this.Controls.Add(this.CLbl3);
            this.Controls.Add(this.CLbl2);
            this.Controls.Add(this.CLbl1);
            this.Controls.Add(this.NLbl5);
            this.Controls.Add(this.NLbl4);
            this.Controls.Add(this.NLbl3);
            this.Controls.Add(this.NLbl2);
            this.Controls.Add(this.NLbl1);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.CMD);
            this.Controls.Add(this.Label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Name = "wndDBWait";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.TopMost = true;
            this.ResumeLayout(false);

        }
    }
}
