/*
 * Keeps a small form resident in the system tray: it restores on a tray click and hides again
 * instead of closing, unless the quit path has run or Windows is shutting down. On first show it
 * starts a companion executable from the application folder if one is found, then runs the update
 * check. Other processes drive it through a registered window message. WParam 3 clears a byte
 * buffer, 4 appends one byte taken from LParam, and 5 decodes the buffer as code page 932
 * (Shift_JIS) text and dispatches on its first four characters.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Text;
using System.Management;
using System.Windows.Forms;
using System.Diagnostics;
using System.IO;
using _900VB6LIKEMODULES;
namespace hm6
{
    public class wndMain : Form
    {
        /// <summary>
        /// Owns notifyIcon1, which InitializeComponent creates with this container, so Dispose
        /// releases the tray icon through it.
        /// </summary>
        IContainer components = null;
        internal Button button4;
        internal Button button3;
        NotifyIcon notifyIcon1;
        PictureBox pictureBox1;
        Label folderLbl;


        [DllImport("user32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern IntPtr FindWindow(string lpClassName, string lpWindowName);

        [DllImport("user32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern IntPtr PostMessage(IntPtr hwd, IntPtr msg, int wpara, int lpara);

        [DllImport("user32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern IntPtr RegisterWindowMessage(String msgId);

        [DllImport("user32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern IntPtr SetForegroundWindow(IntPtr hwd);
        /// <summary>
        /// Shared helper used for window layout, for the file check in FormShown and as the last
        /// argument of every activation call.
        /// </summary>
        _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules(
        Properties.Resources.Ba,
        Properties.Resources.Bb,
        Properties.Resources.Bc,
        Properties.Resources.info1, Properties.Resources.info2, Properties.Resources.info3, Properties.Resources.info4);

        _020_mdb db = _020_mdb.Instance();
        cs3_wndMainSubClass sub = new cs3_wndMainSubClass();
        _900VB6LIKEMODULES._930_Activation act = new _900VB6LIKEMODULES._930_Activation();
 
        /// <summary>
        /// RegisterWindowMessage returns the same id to every process that registers this string,
        /// which is how WndProc recognises messages from the sending program.
        /// </summary>
        public IntPtr receiveID = RegisterWindowMessage("_SEND_HM6");
        /// <summary>
        /// Set only by functionMenu(1); WndClosing lets a close go through when this is true or
        /// when Windows is shutting down.
        /// </summary>
        Boolean quit = false;
        /// <summary>
        /// Receive buffer filled one byte per message; bCount is the next write position.
        /// </summary>
        byte[] b = new byte[10000];

        public wndMain()
        {
            this.InitializeComponent();

            // Assigned before any message or menu path can reach functionMenu(3), which calls into
            // sub.
            sub.db = this.db;
            try
            {
                this.Cursor = Cursors.WaitCursor;
                //wndCenter
                try
                {
                    // Puts the form in the bottom-right corner of the working area, e.g. area
                    // 1920x1040 and form 193x121 give left 1727, top 919.
                    this.StartPosition = FormStartPosition.Manual;
                    int areaHeight = Screen.GetWorkingArea(this).Height;
                    int left = Screen.GetWorkingArea(this).Width - this.Width;
                    int top = areaHeight - this.Height;
                    this.Location = new Point(left, top);
                    this.TopMost = false;
                }
                catch (Exception) { }
                this.Icon = _000_hm6.WNDMAINICON();
                this.Text = _000_hm6.WNDMAINTXT();
                v6.windowChkCenter(this);
                v6.windowButtonInitialize(this);
                v6.windowSetTabs(this);
                this.Shown += new EventHandler(FormShown);
                this.FormClosing += new FormClosingEventHandler(WndClosing);
                this.KeyPreview = true;
                notifyIcon1.Icon = _000_hm6.WNDMAINICON();
                this.Cursor = Cursors.Default;
                pictureBox1.Image = _000_hm6.WNDMAINIMAGE();
                this.folderLbl.Text = "Build." + _000_hm6.BUILD;
                // The form starts minimized, off the taskbar and at zero opacity, so only the tray
                // icon shows.
                this.WindowState = FormWindowState.Minimized;
                notifyIcon1.Visible = true;
 
                taskTrayIn();

                Opacity = 0;
                // Makes relative paths resolve against the application folder instead of the
                // launch directory.
                Directory.SetCurrentDirectory(Application.StartupPath);
            }
            catch (Exception) { }
        }

        private void FormShown(Object sender, EventArgs e)
        {

            string str = Path.Combine(Application.StartupPath, "SYREBEX.exe");
            // Starts the companion only when v6.lenDir returns true for its full path.
            if (v6.lenDir(str))
            {
                Process.Start(str);
            }

        
            // Update check with false as the third argument, where the "800:" message passes true;
            // any message it hands to the callback is shown in a wndAutoUpDate window.
            act.Update(_000_hm6.REGKEYBASE, msg =>
            {
                wndAutoUpDate f = new wndAutoUpDate(msg);
                f.Show();
            }, false, v6);


            act.UpdateStart(_000_hm6.REGKEYBASE, Path.GetTempPath() + @"salon6upg\salon6upg.exe", true, v6);
        }


        void taskTrayIn()
        {
            this.WindowState = FormWindowState.Minimized;
            notifyIcon1.Visible = true;
            notifyIcon1.BalloonTipIcon = ToolTipIcon.Info;
            notifyIcon1.BalloonTipText = _000_hm6.APPNAME()
                + " Build." + _000_hm6.BUILD;
            notifyIcon1.Text = _000_hm6.APPNAME()
                + " Build." + _000_hm6.BUILD;
            notifyIcon1.ShowBalloonTip(500);
            ShowInTaskbar = false;
            // Opacity 0 keeps the form invisible even if it becomes visible while minimized.
            this.Opacity = 00;
        }

        void taskTrayOut()
        {
            this.Visible = true;
            this.WindowState = FormWindowState.Normal;
            notifyIcon1.Visible = false;
            this.Opacity = 100;
            ShowInTaskbar = true;
            // Brings the restored form to the front after its visible state has been reset.
            Activate();
        }

        #region NotifyIcon関連


        private void notifyIcon1_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            taskTrayOut();
        }

        private void notifyIcon1_MouseClick(object sender, MouseEventArgs e)
        {
            taskTrayOut();
        }
        #endregion

        #region close manage

        void WndClosing(object sender, FormClosingEventArgs e)
        {
            // During a Windows shutdown the close is never cancelled, so the session can end.
            if (e.CloseReason != CloseReason.WindowsShutDown)
            {
                if (!quit)
                {
                    taskTrayIn();
                    // Cancelling turns every ordinary close into hiding in the tray.
                    e.Cancel = true;
                }
            }
        }

        void button3_Click(object sender, EventArgs e)
        {
            functionMenu(1);
        }

        void button4_Click(object sender, EventArgs e)
        {
            functionMenu(2);
        }

        /// <summary>
        /// Case 1 sets quit so the following Close is not cancelled. Case 2 closes the database and
        /// then calls Close, but quit stays false, so WndClosing sends the form back to the tray.
        /// </summary>
        void functionMenu(int index)
        {
            switch(index){
                case 1:
                    quit = true;
                    notifyIcon1.Visible = false;
                    // The icon is hidden and disposed before closing so it does not stay in the
                    // tray.
                    notifyIcon1.Dispose();
                        this.Close();
                    break;

                case 2:
                    db.Close();
                    this.Close();
                    break;

                case 3:
                    // Opens a separate cs3_wndMain built from sub.conditionsInit(""), leaving this
                    // form as it is.
                    cs3_wndMain f = new cs3_wndMain(sub.conditionsInit(""));
                    f.Show();
                    break;

            }

        }
        #endregion




        protected override void WndProc(ref Message m)
        {
            if (m.Msg == (int)receiveID)
            {
                int i;
                string st;
                i = (int)m.WParam;
                switch (i)
                {
                    case 3:
                        // Zeroing all 10000 bytes lets the decoded text lose its unused tail
                        // through TrimEnd('\0').
                        for (int j = 0; j < 10000; j++)
                        {
                            b[j] = 0;
                        }
                        bCount = 0;
                        break;
                    case 4:
                        // The cast keeps only the low 8 bits, e.g. LParam 0x182 stores 0x82.
                        b[bCount] = (byte)(int)m.LParam;
                        bCount++;
                        break;
                    case 5:
                        // The whole buffer is decoded, so a message is the written bytes followed
                        // by zeros.
                        st = System.Text.Encoding.GetEncoding(932).GetString(b);
                        st = st.TrimEnd('\0');
                        WndProcSub(st);

                        break;


                }
            }
            // Every message, handled or not, still goes to the base window procedure.
            base.WndProc(ref m);
        }

        /// <summary>
        /// Reset to 0 by WParam 3 and advanced by each WParam 4.
        /// </summary>
        int bCount;

        /// <summary>
        /// 999:  常駐の終了
        /// </summary>
        private void WndProcSub(String s)
        {
            // Only the first four characters choose the action, e.g. "800:abc" gives receiveStr
            // "800:"; strings of three characters or fewer do nothing.
            string receiveStr = "";
            if (s.Length > 3)
            {
                receiveStr = s.Substring(0, 4);
                string receiveWrk = "";
                if (s.Length > 4)
                {
                    receiveWrk = s.Substring(4, s.Length - 4);

                }
                if (receiveStr.Equals("999:"))
                {
                    // "999:" quits the resident program through the same path as the quit button.
                    functionMenu(1);
                }
                else if (receiveStr.Equals("800:"))
                {
                    act.Update(_000_hm6.REGKEYBASE, msg =>
                    {
                        wndAutoUpDate f = new wndAutoUpDate(msg);
                        f.Show();
                    }, true, v6);


                }else if (receiveStr.Equals("300:"))
                {
                    functionMenu(3);
                }
               


            }
        }






        private void pictureBox1_Click(object sender, EventArgs e)
        {

        }


        #region Windows Form Designer generated code

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Only managed components are released here, and only when called with disposing true.
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.button4 = new System.Windows.Forms.Button();
            this.button3 = new System.Windows.Forms.Button();
            this.notifyIcon1 = new System.Windows.Forms.NotifyIcon(this.components);
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.folderLbl = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // button4
            // 
            this.button4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.button4.Location = new System.Drawing.Point(59, 50);
            this.button4.Name = "button4";
            this.button4.Size = new System.Drawing.Size(116, 30);
            this.button4.TabIndex = 667;
            this.button4.Text = "  閉じる";
            this.button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.button4.UseVisualStyleBackColor = true;
            this.button4.Click += new System.EventHandler(this.button4_Click);
            // 
            // button3
            // 
            this.button3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.button3.Location = new System.Drawing.Point(59, 20);
            this.button3.Name = "button3";
            this.button3.Size = new System.Drawing.Size(116, 30);
            this.button3.TabIndex = 666;
            this.button3.Text = "  常駐の終了";
            this.button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.button3.UseVisualStyleBackColor = true;
            this.button3.Click += new System.EventHandler(this.button3_Click);
            // 
            // notifyIcon1
            // 
            this.notifyIcon1.Text = "notifyIcon1";
            this.notifyIcon1.Visible = true;
            this.notifyIcon1.MouseClick += new System.Windows.Forms.MouseEventHandler(this.notifyIcon1_MouseClick);
            this.notifyIcon1.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.notifyIcon1_MouseDoubleClick);
            // 
            // pictureBox1
            // 
            this.pictureBox1.Location = new System.Drawing.Point(2, 22);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(56, 56);
            this.pictureBox1.TabIndex = 668;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
            // 
            // folderLbl
            // 
            this.folderLbl.AutoEllipsis = true;
            this.folderLbl.BackColor = System.Drawing.Color.RoyalBlue;
            this.folderLbl.Dock = System.Windows.Forms.DockStyle.Top;
            this.folderLbl.ForeColor = System.Drawing.Color.White;
            this.folderLbl.Location = new System.Drawing.Point(0, 0);
            this.folderLbl.Name = "folderLbl";
            this.folderLbl.Size = new System.Drawing.Size(177, 19);
            this.folderLbl.TabIndex = 669;
            this.folderLbl.Text = "ec";
            this.folderLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // wndMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.ClientSize = new System.Drawing.Size(177, 82);
            this.Controls.Add(this.folderLbl);
            this.Controls.Add(this.pictureBox1);
            this.Controls.Add(this.button4);
            this.Controls.Add(this.button3);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "wndMain";
            this.ShowInTaskbar = false;
            this.Text = "Salon Manager";
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

    }
}
