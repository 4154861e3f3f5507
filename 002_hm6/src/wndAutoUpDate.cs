/*
 * Shows a small borderless top-most window that checks for a newer build, downloads an update
 * archive, unpacks it into a temp folder and reports the result. The constructor wires the event
 * handlers, and the Shown event starts the BackgroundWorker, so the check begins only once the
 * window is on screen. DoWork does the check, download and unpacking, and stores a status code in
 * num. RunWorkerCompleted reads num and msg, shows the matching dialog only when msg is true, may
 * start the update program, and then closes the window.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;
using System.Net;
using Microsoft.SqlServer.Server;
using Microsoft.Win32;
using System.Security.Cryptography;
using System.Management;
using System.Drawing;
using _900VB6LIKEMODULES;
using ClosedXML.Excel;


namespace hm6
{
    public class wndAutoUpDate : Form
    {
        _900_VB6Modules v6 = new _900_VB6Modules(Properties.Resources.Ba, Properties.Resources.Bb, Properties.Resources.Bc, Properties.Resources.info1, Properties.Resources.info2, Properties.Resources.info3, Properties.Resources.info4);

        const string wndtxt = "最新版の更新";

        private static string upgname = "salon6upg";
        /// <summary>
        /// GetTempPath ends with a separator, so a temp path of C:\Temp\ gives folder
        /// C:\Temp\salon6upg, the archive C:\Temp\salon6upg.zip and the program
        /// C:\Temp\salon6upg\salon6upg.exe.
        /// </summary>
        private static string folder = System.IO.Path.GetTempPath() + upgname;
        private static string dlpath = folder + ".zip";
        private static string upgprog = folder + "\\salon6upg.exe";
        private WebClient downloadClient = new WebClient();
        private _900VB6LIKEMODULES._930_Activation act = new _900VB6LIKEMODULES._930_Activation();
        private BackgroundWorker bkw = new BackgroundWorker();
        /// <summary>
        /// The wait loop in DoWork polls this flag and downloadComplete; both are reset before each
        /// download starts.
        /// </summary>
        private bool downloadStop;
        private bool downloadComplete;
        /// <summary>
        /// When false, the update runs with no result dialogs.
        /// </summary>
        bool msg;
        /// <summary>
        /// Status read by RunWorkerCompleted: 0 is success, -1 is a failed download or unpacking,
        /// -2 means no newer version, and -3 means no internet connection.
        /// </summary>
        int num;
        private IContainer components;
        internal ProgressBar PB1;
        private Label label1;

        /// <summary>
        /// Lets anonymous blocks be passed to Invoke so that worker-thread code can update controls
        /// on the UI thread.
        /// </summary>
        private delegate void formDelegate();

        /// <summary>
        /// 画面起動時の処理
        /// </summary>
        public wndAutoUpDate(bool _msg)
        {
            InitializeComponent();
            this.msg = _msg;
            TopMost = true;

            try //右上の位置にずらす
            {
                Rectangle workingArea = Screen.PrimaryScreen.Bounds; //最大表示サイズ取得

                // Puts the window at the top-right corner: at 96 DPI the form is 200 wide, so on a
                // 1920-pixel screen x is 1720.
                int xPosition = workingArea.Width - this.Width;
                Location = new Point(xPosition, 0);
                this.TopMost = true;

            }
            catch
            {

            }

            this.Icon = global::hm6.Properties.Resources.sm5icon;

            this.label1.Text = "準備中・・・";
            this.PB1.Visible = false;

            // The work starts from Shown, not from the constructor, so the label and the window
            // are painted before the check begins.
            this.Shown += new EventHandler(FormShown);  //フォーム表示イベントハンドラを追加

            downloadClient.DownloadProgressChanged += new DownloadProgressChangedEventHandler(downloadClient_DownloadProgressChanged);
            downloadClient.DownloadFileCompleted += new AsyncCompletedEventHandler(downloadClient_DownloadFileCompleted);

            bkw.DoWork += new DoWorkEventHandler(bkw_DoWork);
            bkw.RunWorkerCompleted += new RunWorkerCompletedEventHandler(bkw_RunWorkerCompleted);

        }

        private void FormShown(object sender, EventArgs e)
        {
            this.Refresh();
            Application.DoEvents();
            this.label1.Text = "最新版をﾁｪｯｸ中・・・";
            this.label1.Refresh();
            this.Refresh();
            // Starts DoWork on a worker thread; Shown is raised once, so the worker is not started
            // while it is busy.
            bkw.RunWorkerAsync();
        }

        //*****************************************************************************/
        //*  主な関数                                                                  */
        //*****************************************************************************/
        void downloadClient_DownloadProgressChanged(object sender, DownloadProgressChangedEventArgs e)
        {
            // The download is started from the worker thread, so this event can arrive off the UI
            // thread, and the progress bar is set through Invoke.
            this.Invoke((formDelegate)delegate
            {
                this.PB1.Value = e.ProgressPercentage;
            });
        }
        void downloadClient_DownloadFileCompleted(object sender, AsyncCompletedEventArgs e)
        {
            downloadComplete = true;
        }
        void bkw_DoWork(object sender, DoWorkEventArgs e)
        {
            // Begins as a failure so that any early exit or swallowed exception reports a failed
            // download.
            num = -1; //成功（num = 0）するまではダウンロード失敗


            //インターネット接続可能の確認
            if (v6.chkInterNet() == true)
            {
                string ss = v6.rightStr(_000_hm6.BUILD, 3);

                //サーバーの最新版とﾊﾞｰｼﾞｮﾝﾁｪｯｸ、自動ｱｯﾌﾟﾃﾞｰﾄ設定ﾁｪｯｸ
                if (act.VersionCheck("hm6", ss) == true)
                {
                    this.Invoke((formDelegate)delegate
                    {
                        this.label1.Text = "ダウンロード中・・・";
                        this.label1.Refresh();
                    });


                    //最新版があればインストールプログラムをダウンロード
                    if (v6.chkInterNet() == true)
                    {
                        this.Invoke((formDelegate)delegate
                        {
                            this.PB1.Minimum = 0;
                            this.PB1.Maximum = 100;
                            this.PB1.Value = 0;
                            this.PB1.Visible = true;
                        });

                        // Both flags must be cleared before DownloadFileAsync, or the wait loop
                        // below could end at once.
                        downloadStop = false;
                        downloadComplete = false;

                        Uri uu = act.DownloadUrl_Upg("hm6", "salon6");

                        v6.kill(dlpath);

                        downloadClient.DownloadFileAsync(uu, dlpath);
                        try
                        {
                            // Blocks the worker until the completion handler sets
                            // downloadComplete; any exception here is swallowed and the code goes
                            // on to check the file.
                            while (!downloadStop && !downloadComplete)
                            {
                                Application.DoEvents();
                            }
                        }
                        catch (Exception)
                        { }

                        // When this check fails, the method returns with num set to -1 and nothing
                        // is unpacked.
                        if (v6.lenDir(dlpath) == true)
                        {
                            List<string> fpth = new List<string>();

                            // The target folder is rebuilt before unpacking, so the unpacked files
                            // go into a newly created folder each run.
                            v6.kill(folder);
                            v6.mkFolder(folder);

                            try
                            {
                                using (_902_ZipArchiveNonDll za = _902_ZipArchiveNonDll.OpenOnFile(dlpath, FileMode.Open, FileAccess.Read, FileShare.Read, false))
                                {
                                    foreach (var f in za.Files)
                                    {
                                        using (Stream sr = f.GetStream(FileMode.Open, FileAccess.Read))
                                        {
                                            // Reads each archive entry in 65535-byte chunks until
                                            // Read returns 0, then holds the whole entry in
                                            // memory.
                                            byte[] buffer = new byte[65535];
                                            using (MemoryStream ms = new MemoryStream())
                                            {
                                                while (true)
                                                {
                                                    int len = sr.Read(buffer, 0, buffer.Length);
                                                    if (len <= 0) break;
                                                    ms.Write(buffer, 0, len);
                                                }

                                                // Each entry is written straight under folder, using
                                                // the name that getShortFileName returns.
                                                String ff = folder + "\\" + v6.getShortFileName(f.Name);
                                                fpth.Add(ff);

                                                using (FileStream fs = new FileStream(ff, FileMode.Create))
                                                {
                                                    // Copies the buffered entry from the start of the
                                                    // memory stream into a byte array and writes it to
                                                    // the file.
                                                    byte[] bytes = new byte[ms.Length];
                                                    ms.Seek(0, SeekOrigin.Begin);
                                                    ms.Read(bytes, 0, bytes.Length);
                                                    fs.Write(bytes, 0, bytes.Length);
                                                    fs.Close();
                                                }
                                            }
                                        }
                                    }

                                    //★ｱｯﾌﾟ用ﾊﾟﾗﾒｰﾀの設定
                                    act.UpdateNextStart(_000_hm6.REGKEYBASE, v6);

                                    // Success is recorded only after unpacking and UpdateNextStart
                                    // finish; an exception in the block leaves num at -1.
                                    num = 0;
                                }
                            }
                            catch (Exception)
                            { }
                        }
                        else
                        {
                            num = -1;
                            return;
                        }
                    }
                }
                else
                {
                    num = -2;  //最新版はありませんん
                    return;
                }
            }
            else
            {
                num = -3;  //インターネット通信できません
            }
        }
        void bkw_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Called for every outcome, whether or not msg is set.
            act.UpdateComplete(_000_hm6.REGKEYBASE, v6);

            if (msg == true)
            {
                if (num == 0)
                {
                    // The update program at upgprog is started only when the dialog returns OK.
                    if (v6.sxMsgBoxYesNo("最新版をダウンロードしました。\n今すぐ更新しますか？", true, wndtxt) == DialogResult.OK)
                    {
                        act.UpdateStart(_000_hm6.REGKEYBASE, upgprog, false, v6);
                    }
                }
                else if (num == -1)
                {
                    v6.sxMsgBoxCritical("ダウンロードに失敗しました。\n(中止します)", true, "");
                }
                else if (num == -2)
                {
                    v6.sxMsgBoxInfo("最新版は提供されていません\n現在最新の状態です。", true, wndtxt);
                }
                else if (num == -3)
                {
                    v6.sxMsgBoxCritical("インターネット通信ができません。\n(中止します)", true, wndtxt);
                }
            }

            // The window closes after every outcome, whether or not a dialog was shown.
            Close();
        }
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// A 200x54 window with no border and a manual start position, so the Location set in the
        /// constructor takes effect.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(wndAutoUpDate));
            this.PB1 = new System.Windows.Forms.ProgressBar();
            this.label1 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // PB1
            // 
            this.PB1.Location = new System.Drawing.Point(43, 24);
            this.PB1.Name = "PB1";
            this.PB1.Size = new System.Drawing.Size(153, 21);
            this.PB1.TabIndex = 8;
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.Transparent;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(43, 5);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(153, 20);
            this.label1.TabIndex = 9;
            this.label1.Text = "最新版をﾁｪｯｸ中・・・";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // wndAutoUpDate
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.BackColor = System.Drawing.Color.White;
            this.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("$this.BackgroundImage")));
            this.ClientSize = new System.Drawing.Size(200, 54);
            this.Controls.Add(this.PB1);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "wndAutoUpDate";
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.ResumeLayout(false);

        }
    }
}
