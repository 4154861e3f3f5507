/*
 * Shows a message box with a colored title bar, an optional mark image, one label per line of the
 * message and one to three buttons, and sizes the window to fit the text. InitializeComponent
 * creates the fixed controls, and the constructor then lays out the labels and buttons and applies
 * the colors. buttonMode decides which buttons appear and which keys respond. Button clicks and
 * the F7, F9 and Escape keys all go through CmdClick, which sets DialogResult to OK, No or Cancel
 * and closes the form, so the caller reads the answer from the dialog result.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace _900VB6LIKEMODULES {
    /// <summary>
    /// sxMsgBoxの画面（SYREBEXのWnd_SX_MsgboXWndと同じ作り）
    /// </summary>
    public class wndSxMsgBox : Form {

        internal System.Windows.Forms.Label TitleHeaderLbl;
        internal System.Windows.Forms.PictureBox MarkImg;
        internal System.Windows.Forms.Button Button1;
        internal System.Windows.Forms.Button Button2;
        internal System.Windows.Forms.Button Button3;

        // マークごとのタイトル色（情報、確認、注意、エラー）
        static Color[] titleColor = { Color.FromArgb(0, 102, 204), Color.FromArgb(0, 128, 96), Color.FromArgb(224, 128, 0), Color.FromArgb(192, 0, 0) };

        /// <summary>
        /// 0 means OK only, 1 means yes/no, and any other value takes the three-button default
        /// branch.
        /// </summary>
        int buttonMode;

        //*******************************************
        //	Constructor (initialize class)
        //  _buttonMode 0:OK 1:はい/いいえ 2:はい/いいえ/ｷｬﾝｾﾙ
        //*******************************************
        public wndSxMsgBox(string msg, string title, int _buttonMode, Image mark, int marking, bool topMost)
            : base() {

            InitializeComponent();

            buttonMode = _buttonMode;
            TopMost = topMost;
            Text = title;

            MarkImg.Visible = (mark != null);
            if (mark != null) {
                MarkImg.Image = mark;
            }

            // 1行ずつラベルにする
            string[] lines = (msg == null ? "" : msg).Replace("\r\n", "\n").Replace("\r", "\n").Split('\n');
            // Width of the widest line, used to size the form.
            int maxW = 0;
            for (int i = 0; i < lines.Length; i++) {
                Label l = new Label();
                l.Name = "Lbl" + i.ToString();
                l.Text = lines[i];
                l.Font = new Font("MS UI Gothic", 14F, FontStyle.Bold);
                l.AutoSize = true;
                // Text starts at x 114 when there is a mark, clearing the 64-pixel image placed at
                // x 30, and at x 54 otherwise. Rows are 24 pixels apart from y 60, so the third
                // line (i=2) sits at y 108.
                l.Location = new Point(mark != null ? 114 : 54, 60 + i * 24);
                // Only marking 3, the error color, turns the message text red; other markings
                // leave it black.
                l.ForeColor = marking == 3 ? titleColor[3] : Color.Black;
                Controls.Add(l);
                if (maxW < l.PreferredWidth) {
                    maxW = l.PreferredWidth;
                }
            }

            // With a mark and a widest line of 500, the width is max(555, 100+114+500) = 714. With
            // one or two lines the height is still 146+3*24 = 218, because room for at least three
            // rows is kept.
            ClientSize = new Size(Math.Max(555, 100 + (mark != null ? 114 : 54) + maxW), 146 + Math.Max(3, lines.Length) * 24);

            TitleHeaderLbl.Text = title;
            TitleHeaderLbl.Width = ClientSize.Width;
            TitleHeaderLbl.BackColor = marking < 0 ? Color.DimGray : titleColor[marking];

            Button[] bt = { Button1, Button2, Button3 };
            foreach (Button b in bt) {
                // Buttons sit 40 pixels above the bottom edge, at 178 on a 218-high form.
                b.Top = ClientSize.Height - 40;
            }
            switch (buttonMode) {
                case 0:
                    Button1.Text = "ＯＫ";
                    // Centered: on a width of 555, 277 - 65 = 212.
                    Button1.Left = ClientSize.Width / 2 - Button1.Width / 2;
                    Button2.Visible = false;
                    Button3.Visible = false;
                    break;
                case 1:
                    Button1.Text = "F7:はい";
                    // Button1 ends at one third of the width (185 - 130 = 55), and Button2 starts
                    // at two thirds (370).
                    Button1.Left = ClientSize.Width / 3 - Button1.Width;
                    Button2.Text = "F9:いいえ";
                    Button2.Left = ClientSize.Width / 3 * 2;
                    Button3.Visible = false;
                    break;
                default:
                    Button1.Text = "F7:はい";
                    // On a width of 555 the quarter is 138, so the buttons start at 8, at 276 - 65
                    // = 211 (centered) and at 414.
                    Button1.Left = ClientSize.Width / 4 - Button1.Width;
                    Button2.Text = "F9:いいえ";
                    Button2.Left = ClientSize.Width / 4 * 2 - Button2.Width / 2;
                    Button3.Text = "ｷｬﾝｾﾙ";
                    Button3.Left = ClientSize.Width / 4 * 3;
                    break;
            }

            // KeyPreview lets the form see key presses before the focused button gets them.
            KeyPreview = true;
            KeyDown += new KeyEventHandler(FormKeyDown);
        }

        private void FormKeyDown(object sender, KeyEventArgs e) {
            switch (e.KeyCode) {
                // F7 always answers OK, even in OK-only mode, while F9 and Escape act only when
                // their buttons are shown.
                case Keys.F7:
                    CmdClick(1);
                    break;
                case Keys.F9:
                    if (buttonMode > 0) {
                        CmdClick(2);
                    }
                    break;
                case Keys.Escape:
                    if (buttonMode > 1) {
                        CmdClick(3);
                    }
                    break;
            }
        }

        /// <summary>
        /// Any value other than 1 or 2 gives Cancel.
        /// </summary>
        private void CmdClick(int i) {
            switch (i) {
                case 1:
                    DialogResult = DialogResult.OK;
                    break;
                case 2:
                    DialogResult = DialogResult.No;
                    break;
                default:
                    DialogResult = DialogResult.Cancel;
                    break;
            }
            Close();
        }

        private void Button1_Click(object sender, EventArgs e) {
            CmdClick(1);
        }

        private void Button2_Click(object sender, EventArgs e) {
            CmdClick(2);
        }

        private void Button3_Click(object sender, EventArgs e) {
            CmdClick(3);
        }

        /// <summary>
        /// Designer defaults; the constructor then changes the size, positions and texts.
        /// AutoScaleMode None keeps those pixel positions from being rescaled.
        /// </summary>
        private void InitializeComponent() {
            this.TitleHeaderLbl = new System.Windows.Forms.Label();
            this.MarkImg = new System.Windows.Forms.PictureBox();
            this.Button1 = new System.Windows.Forms.Button();
            this.Button2 = new System.Windows.Forms.Button();
            this.Button3 = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.MarkImg)).BeginInit();
            this.SuspendLayout();
            // 
            // TitleHeaderLbl
            // 
            this.TitleHeaderLbl.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.TitleHeaderLbl.ForeColor = System.Drawing.Color.White;
            this.TitleHeaderLbl.Location = new System.Drawing.Point(0, 0);
            this.TitleHeaderLbl.Name = "TitleHeaderLbl";
            this.TitleHeaderLbl.Size = new System.Drawing.Size(555, 36);
            this.TitleHeaderLbl.TabIndex = 0;
            this.TitleHeaderLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // MarkImg
            // 
            this.MarkImg.Location = new System.Drawing.Point(30, 60);
            this.MarkImg.Name = "MarkImg";
            this.MarkImg.Size = new System.Drawing.Size(64, 64);
            this.MarkImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.MarkImg.TabIndex = 1;
            this.MarkImg.TabStop = false;
            // 
            // Button1
            // 
            this.Button1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Button1.Name = "Button1";
            this.Button1.Size = new System.Drawing.Size(130, 29);
            this.Button1.TabIndex = 2;
            this.Button1.UseVisualStyleBackColor = true;
            this.Button1.Click += new System.EventHandler(this.Button1_Click);
            // 
            // Button2
            // 
            this.Button2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Button2.Name = "Button2";
            this.Button2.Size = new System.Drawing.Size(130, 29);
            this.Button2.TabIndex = 3;
            this.Button2.UseVisualStyleBackColor = true;
            this.Button2.Click += new System.EventHandler(this.Button2_Click);
            // 
            // Button3
            // 
            this.Button3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Button3.Name = "Button3";
            this.Button3.Size = new System.Drawing.Size(130, 29);
            this.Button3.TabIndex = 4;
            this.Button3.UseVisualStyleBackColor = true;
            this.Button3.Click += new System.EventHandler(this.Button3_Click);
            // 
            // wndSxMsgBox
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(555, 218);
            this.Controls.Add(this.TitleHeaderLbl);
            this.Controls.Add(this.MarkImg);
            this.Controls.Add(this.Button1);
            this.Controls.Add(this.Button2);
            this.Controls.Add(this.Button3);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "wndSxMsgBox";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            ((System.ComponentModel.ISupportInitialize)(this.MarkImg)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
