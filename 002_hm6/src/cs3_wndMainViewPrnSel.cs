/*
 * Lets the user pick an output target and hands the choice back through the public result field,
 * with DialogResult.OK on a pick and Cancel on close. Fixed buttons and F1/F2 give print and
 * preview. The constructor adds one CSV button and one Excel button for each tableName entry,
 * coded 101 or 201 plus the table index. F5 and the printer button call the caller's prnSet
 * delegate and leave the dialog open. Every selection goes through select, which stores the code
 * before closing.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using _900VB6LIKEMODULES;

namespace hm6
{
    /// <summary>
    /// 出力の選択（1:印刷 2:プレビュー 101～104:CSV 201～204:Excel、下1桁は表の番号）
    /// </summary>
    public class cs3_wndMainViewPrnSel : Form
    {
        /// <summary>
        /// Printer-setup callback supplied by the caller; this form only invokes it and never
        /// changes result because of it.
        /// </summary>
        public delegate void prnSetting();

        /// <summary>
        /// 選ばれた出力（0:なし）
        /// </summary>
        public int result = 0;

        private prnSetting prnSet;
        private _900_VB6Modules v6;

        private System.ComponentModel.IContainer components = null;
        internal Label Label2;
        internal Button Button1;
        internal Button Button2;
        internal Button Button3;
        internal Button Button9;
        internal GroupBox groupBox1;
        internal GroupBox groupBox2;

        // 表の名前（ボタンの並び順）
        private static string[] tableName = { "月次集計", "新規顧客分類", "リピート率", "売上区分別集計" };

        public cs3_wndMainViewPrnSel(Point location, Size size, prnSetting _prnSet, _900_VB6Modules _v6)
        {
            InitializeComponent();

            prnSet = _prnSet;
            v6 = _v6;

            Text = "出力";
            Icon = Properties.Resources.sc3;

            // CSV、Excelの表ごとのボタン
            for (int i = 0; i < tableName.Length; i++)
            {
                // Codes follow the array order: with four names the CSV buttons return 101–104 and
                // the Excel buttons 201–204, so the code's last digit minus one is the tableName
                // index.
                groupBox1.Controls.Add(tableButton("csvBtn" + (i + 1).ToString(), tableName[i], 101 + i, i));
                groupBox2.Controls.Add(tableButton("excelBtn" + (i + 1).ToString(), tableName[i], 201 + i, i));
            }

            // 呼び出し元の画面の中央
            StartPosition = FormStartPosition.Manual;
            // Centres on the caller with integer division: a caller at (100, 100) sized 800×600
            // and a form 440×300 put the form at (280, 250).
            Location = new Point(location.X + (size.Width - Width) / 2, location.Y + (size.Height - Height) / 2);

            v6.windowChkCenter(this);
            v6.windowButtonInitialize(this);
            v6.windowSetTabs(this);

            KeyPreview = true;
            KeyDown += FormKeyDown;
        }

        /// <summary>
        /// r is a parameter, so each lambda keeps its own value. Buttons stack 30 px apart from y =
        /// 24, so the fourth starts at y = 114 and ends at 139, inside the 150-px group box; a
        /// fifth would end at 169 and pass that height.
        /// </summary>
        private Button tableButton(string name, string text, int r, int i)
        {
            Button b = new Button();
            b.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            b.Location = new Point(12, 24 + i * 30);
            b.Name = name;
            b.Size = new Size(176, 25);
            b.Text = text;
            b.UseVisualStyleBackColor = true;
            b.Click += (s, e) => select(r);
            return b;
        }

        /// <summary>
        /// KeyPreview, set in the constructor, routes these keys here before the focused button
        /// gets them; F9 and Escape cancel and leave result at 0.
        /// </summary>
        private void FormKeyDown(object sender, KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.F1:
                    select(1);
                    break;
                case Keys.F2:
                    select(2);
                    break;
                case Keys.F5:
                    prnSet();
                    break;
                case Keys.F9:
                case Keys.Escape:
                    DialogResult = DialogResult.Cancel;
                    Close();
                    break;
            }
        }

        private void select(int r)
        {
            // result is set before DialogResult and Close, so the caller can read the code once
            // ShowDialog returns OK.
            result = r;
            DialogResult = DialogResult.OK;
            Close();
        }

        private void Button1_Click(object sender, EventArgs e)
        {
            select(1);
        }

        private void Button2_Click(object sender, EventArgs e)
        {
            select(2);
        }

        private void Button3_Click(object sender, EventArgs e)
        {
            prnSet();
        }

        private void Button9_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            Label2 = new Label();
            Button1 = new Button();
            Button2 = new Button();
            Button3 = new Button();
            Button9 = new Button();
            groupBox1 = new GroupBox();
            groupBox2 = new GroupBox();
            SuspendLayout();
            // 
            // Label2
            // 
            Label2.BackColor = Color.RoyalBlue;
            Label2.Dock = DockStyle.Top;
            Label2.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Label2.ForeColor = Color.White;
            Label2.Name = "Label2";
            Label2.Size = new Size(420, 25);
            Label2.TabIndex = 0;
            Label2.Text = "出力方法を選んで下さい";
            Label2.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // Button1
            // 
            Button1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button1.Location = new Point(12, 36);
            Button1.Name = "Button1";
            Button1.Size = new Size(128, 25);
            Button1.TabIndex = 1;
            Button1.Text = "F1:印刷";
            Button1.UseVisualStyleBackColor = true;
            Button1.Click += Button1_Click;
            // 
            // Button2
            // 
            Button2.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button2.Location = new Point(146, 36);
            Button2.Name = "Button2";
            Button2.Size = new Size(128, 25);
            Button2.TabIndex = 2;
            Button2.Text = "F2:プレビュー";
            Button2.UseVisualStyleBackColor = true;
            Button2.Click += Button2_Click;
            // 
            // Button3
            // 
            Button3.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button3.Location = new Point(280, 36);
            Button3.Name = "Button3";
            Button3.Size = new Size(128, 25);
            Button3.TabIndex = 3;
            Button3.Text = "F5:ﾌﾟﾘﾝﾀ設定";
            Button3.UseVisualStyleBackColor = true;
            Button3.Click += Button3_Click;
            // 
            // groupBox1
            // 
            groupBox1.Font = new Font("MS UI Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            groupBox1.Location = new Point(12, 72);
            groupBox1.Name = "groupBox1";
            groupBox1.Size = new Size(200, 150);
            groupBox1.TabIndex = 4;
            groupBox1.TabStop = false;
            groupBox1.Text = "CSV出力";
            // 
            // groupBox2
            // 
            groupBox2.Font = new Font("MS UI Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            groupBox2.Location = new Point(218, 72);
            groupBox2.Name = "groupBox2";
            groupBox2.Size = new Size(200, 150);
            groupBox2.TabIndex = 5;
            groupBox2.TabStop = false;
            groupBox2.Text = "Excel出力";
            // 
            // Button9
            // 
            Button9.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button9.Location = new Point(290, 232);
            Button9.Name = "Button9";
            Button9.Size = new Size(128, 25);
            Button9.TabIndex = 6;
            Button9.Text = "F9:戻る";
            Button9.UseVisualStyleBackColor = true;
            Button9.Click += Button9_Click;
            // 
            // cs3_wndMainViewPrnSel
            // 
            AutoScaleDimensions = new SizeF(96F, 96F);
            AutoScaleMode = AutoScaleMode.Dpi;
            ClientSize = new Size(430, 268);
            Controls.Add(Label2);
            Controls.Add(Button1);
            Controls.Add(Button2);
            Controls.Add(Button3);
            Controls.Add(groupBox1);
            Controls.Add(groupBox2);
            Controls.Add(Button9);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "cs3_wndMainViewPrnSel";
            ShowInTaskbar = false;
            ResumeLayout(false);
        }
    }
}
