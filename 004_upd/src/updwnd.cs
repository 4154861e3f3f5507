/*
 * Shows a small status window and, once it is first displayed, copies up to four program files
 * from the upd subfolder beside this executable into whichever of three fixed install folders
 * exist, then shows a message and closes. The constructor builds the controls and hooks the Shown
 * event, and all copying runs in that handler on the UI thread. Each source file and each
 * destination folder is checked on its own, so a missing source file is skipped and one file may
 * be copied into several folders. Each per-folder step passes the target path to v6.kill before
 * v6.fileCopy writes it.
 */
using System;
using System.Windows.Forms;

namespace upd
{
    public class updwnd : Form
    {
        System.ComponentModel.IContainer components;
        PictureBox pictureBox1;
        internal Label label7;
        /// <summary>
        /// v6 is built once per form from seven project resources, and every file check, copy and
        /// message call below goes through it.
        /// </summary>
        _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules(upd.Properties.Resources.Ba,upd.Properties.Resources.Bb,upd.Properties.Resources.Bc,upd.Properties.Resources.info1,upd.Properties.Resources.info2,upd.Properties.Resources.info3,upd.Properties.Resources.info4);
        /// <summary>
        /// Hooking Shown rather than Load lets the window appear before the blocking copy work
        /// starts.
        /// </summary>
        public updwnd() {
            InitializeComponent();
            this.Shown += new System.EventHandler(this.wndShown);
        }
        void wndShown(System.Object sender, System.EventArgs e)
        {
            // Refresh and DoEvents make the label paint now; without them the window could stay
            // blank until the handler returns, because the copies run on the UI thread.
            this.Refresh();
            Application.DoEvents();
            //SYREBEX.exe
            if (v6.lenDir(Application.StartupPath + "\\upd\\SYREBEX.exe")){
                if(v6.lenDirFolder("C:\\MITEBEX\\HM6")){
                    // The target path goes to kill before fileCopy writes the same path, and this
                    // order repeats for every file and folder below.
                    v6.kill("C:\\MITEBEX\\HM6\\SYREBEX.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\SYREBEX.exe","C:\\MITEBEX\\HM6\\SYREBEX.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files\\MITEBEX\\hm6\\SYREBEX.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\SYREBEX.exe","C:\\Program Files\\MITEBEX\\hm6\\SYREBEX.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files (x86)\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files (x86)\\MITEBEX\\hm6\\SYREBEX.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\SYREBEX.exe","C:\\Program Files (x86)\\MITEBEX\\hm6\\SYREBEX.exe");
                }
            }
            //hm6.exe
            if (v6.lenDir(Application.StartupPath + "\\upd\\hm6.exe")){
                if(v6.lenDirFolder("C:\\MITEBEX\\HM6")){
                    v6.kill("C:\\MITEBEX\\HM6\\Hm6.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\hm6.exe","C:\\MITEBEX\\HM6\\hm6.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files\\MITEBEX\\hm6\\hm6.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\hm6.exe","C:\\Program Files\\MITEBEX\\hm6\\hm6.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files (x86)\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files (x86)\\MITEBEX\\hm6\\hm6.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\hm6.exe","C:\\Program Files (x86)\\MITEBEX\\hm6\\hm6.exe");
                }
            }
            //njcsupport.exe
            if (v6.lenDir(Application.StartupPath + "\\upd\\njcsupport.exe")){
                if(v6.lenDirFolder("C:\\MITEBEX\\HM6")){
                    v6.kill("C:\\MITEBEX\\HM6\\njcsupport.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\njcsupport.exe","C:\\MITEBEX\\HM6\\njcsupport.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files\\MITEBEX\\hm6\\njcsupport.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\njcsupport.exe","C:\\Program Files\\MITEBEX\\hm6\\njcsupport.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files (x86)\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files (x86)\\MITEBEX\\hm6\\njcsupport.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\njcsupport.exe","C:\\Program Files (x86)\\MITEBEX\\hm6\\njcsupport.exe");
                }
            }
            //NJCCTI.exe
            if (v6.lenDir(Application.StartupPath + "\\upd\\NJCCTI.exe")){
                if(v6.lenDirFolder("C:\\MITEBEX\\HM6")){
                    v6.kill("C:\\MITEBEX\\HM6\\NJCCTI.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\NJCCTI.exe","C:\\MITEBEX\\HM6\\NJCCTI.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files\\MITEBEX\\hm6\\NJCCTI.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\NJCCTI.exe","C:\\Program Files\\MITEBEX\\hm6\\NJCCTI.exe");
                }
                if(v6.lenDirFolder("C:\\Program Files (x86)\\MITEBEX\\hm6")){
                    v6.kill("C:\\Program Files (x86)\\MITEBEX\\hm6\\NJCCTI.exe");
                    v6.fileCopy(Application.StartupPath + "\\upd\\NJCCTI.exe","C:\\Program Files (x86)\\MITEBEX\\hm6\\NJCCTI.exe");
                }
            }
            // This is reached whether or not anything was copied, so the message appears even when
            // upd held none of the four files.
            v6.sxMsgBoxInfo("更新しました。","Salon6ｱｯﾌﾟﾃﾞｰﾄ");
            // Close comes after the message call, so the window stays open until that call
            // returns.
            Close();
        }
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// Builds a dim, 75% opaque, centered window with one status label and a picture box that
        /// gets no image here; it has no title-bar buttons and no taskbar entry.
        /// </summary>
        private void InitializeComponent()
        {
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.label7 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // pictureBox1
            // 
            this.pictureBox1.Location = new System.Drawing.Point(137, 54);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(31, 31);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pictureBox1.TabIndex = 725;
            this.pictureBox1.TabStop = false;
            // 
            // label7
            // 
            this.label7.BackColor = System.Drawing.Color.Transparent;
            this.label7.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label7.ForeColor = System.Drawing.Color.White;
            this.label7.Location = new System.Drawing.Point(62, 15);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(187, 36);
            this.label7.TabIndex = 724;
            this.label7.Text = "更新中…";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // updwnd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.DimGray;
            this.ClientSize = new System.Drawing.Size(309, 100);
            this.ControlBox = false;
            this.Controls.Add(this.pictureBox1);
            this.Controls.Add(this.label7);
            this.ForeColor = System.Drawing.SystemColors.ControlText;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "updwnd";
            this.Opacity = 0.75D;
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
