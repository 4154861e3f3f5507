/*
 * Dialog that edits the printer name and the top and left margins stored under regKey. The
 * constructor lists the installed printers and selects the stored one, falling back to the default
 * printer through prnGetEnabledPrinter, and clamps the stored margins to 0–300. F1 or Button1
 * writes all three values and closes with OK. F9 or Button9 closes with Cancel without writing.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using _900VB6LIKEMODULES;

namespace _500PRNMODULES
{
    /// <summary>
    /// 一般印刷のプリンタ設定（regKey の PRINTER、TOPMARGIN、LEFTMARGIN、余白は1/100インチ）
    /// </summary>
    public class wndOutputPrnSetting_Public : Form
    {
        private System.ComponentModel.IContainer components = null;
        internal Label Label2;
        internal Label label1;
        internal Label label3;
        internal Label label4;
        internal ComboBox printerCmb;
        internal NumericUpDown topMarginNum;
        internal NumericUpDown leftMarginNum;
        internal Button Button1;
        internal Button Button9;

        private string regKey;
        private _900_VB6Modules v6;
        private _500_Prn pb = new _500_Prn();

        public wndOutputPrnSetting_Public(string _regKey, string title, _900_VB6Modules _v6, Icon icon)
        {
            InitializeComponent();

            regKey = _regKey;
            v6 = _v6;

            Text = title;
            Label2.Text = title;
            Icon = icon;

            foreach (string s in PrinterSettings.InstalledPrinters)
            {
                printerCmb.Items.Add(s);
            }
            string printer = pb.prnGetEnabledPrinter(v6._getini(regKey, "PRINTER"));
            // If the resolved name is not in the list, nothing is selected and the combo text
            // stays empty.
            if (printerCmb.Items.Contains(printer))
            {
                printerCmb.SelectedItem = printer;
            }
            // Setting Value outside the control's range would throw, so a stored 500 becomes 300
            // and -5 becomes 0.
            topMarginNum.Value = Math.Max(0, Math.Min(topMarginNum.Maximum, v6.intValue(v6._getini(regKey, "TOPMARGIN"))));
            leftMarginNum.Value = Math.Max(0, Math.Min(leftMarginNum.Maximum, v6.intValue(v6._getini(regKey, "LEFTMARGIN"))));

            v6.windowSetCenter(this);
            v6.windowButtonInitialize(this);

            KeyPreview = true;
            KeyDown += FormKeyDown;
        }

        private void FormKeyDown(object sender, KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.F1:
                    functionMenu(1);
                    break;
                case Keys.F9:
                    functionMenu(9);
                    break;
            }
        }

        /// <summary>
        /// 1:記憶して閉じる 9:閉じる
        /// </summary>
        private void functionMenu(int index)
        {
            switch (index)
            {
                case 1:
                    // The printer name is taken from the combo text, and the margins are written
                    // as whole hundredths of an inch.
                    v6._putini(regKey, "PRINTER", printerCmb.Text);
                    v6._putini(regKey, "TOPMARGIN", ((int)topMarginNum.Value).ToString());
                    v6._putini(regKey, "LEFTMARGIN", ((int)leftMarginNum.Value).ToString());
                    // DialogResult tells a ShowDialog caller whether the values were written.
                    DialogResult = DialogResult.OK;
                    Close();
                    break;
                case 9:
                    DialogResult = DialogResult.Cancel;
                    Close();
                    break;
            }
        }

        private void Button1_Click(object sender, EventArgs e)
        {
            functionMenu(1);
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

        private void InitializeComponent()
        {
            Label2 = new Label();
            label1 = new Label();
            label3 = new Label();
            label4 = new Label();
            printerCmb = new ComboBox();
            topMarginNum = new NumericUpDown();
            leftMarginNum = new NumericUpDown();
            Button1 = new Button();
            Button9 = new Button();
            ((System.ComponentModel.ISupportInitialize)(topMarginNum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(leftMarginNum)).BeginInit();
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
            Label2.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // label1
            // 
            label1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label1.Location = new Point(12, 42);
            label1.Name = "label1";
            label1.Size = new Size(100, 20);
            label1.Text = "プリンタ";
            // 
            // printerCmb
            // 
            printerCmb.DropDownStyle = ComboBoxStyle.DropDownList;
            printerCmb.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            printerCmb.Location = new Point(118, 39);
            printerCmb.Name = "printerCmb";
            printerCmb.Size = new Size(290, 24);
            printerCmb.TabIndex = 1;
            // 
            // label3
            // 
            label3.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label3.Location = new Point(12, 78);
            label3.Name = "label3";
            label3.Size = new Size(100, 20);
            label3.Text = "上余白";
            // 
            // topMarginNum
            // 
            topMarginNum.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            topMarginNum.Location = new Point(118, 75);
            topMarginNum.Maximum = 300;
            topMarginNum.Name = "topMarginNum";
            topMarginNum.Size = new Size(80, 23);
            topMarginNum.TabIndex = 2;
            // 
            // label4
            // 
            label4.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label4.Location = new Point(12, 110);
            label4.Name = "label4";
            label4.Size = new Size(100, 20);
            label4.Text = "左余白";
            // 
            // leftMarginNum
            // 
            leftMarginNum.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            leftMarginNum.Location = new Point(118, 107);
            leftMarginNum.Maximum = 300;
            leftMarginNum.Name = "leftMarginNum";
            leftMarginNum.Size = new Size(80, 23);
            leftMarginNum.TabIndex = 3;
            // 
            // Button1
            // 
            Button1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button1.Location = new Point(152, 150);
            Button1.Name = "Button1";
            Button1.Size = new Size(123, 25);
            Button1.TabIndex = 4;
            Button1.Text = "F1:記憶";
            Button1.UseVisualStyleBackColor = true;
            Button1.Click += Button1_Click;
            // 
            // Button9
            // 
            Button9.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button9.Location = new Point(285, 150);
            Button9.Name = "Button9";
            Button9.Size = new Size(123, 25);
            Button9.TabIndex = 5;
            Button9.Text = "F9:戻る";
            Button9.UseVisualStyleBackColor = true;
            Button9.Click += Button9_Click;
            // 
            // wndOutputPrnSetting_Public
            // 
            AutoScaleDimensions = new SizeF(96F, 96F);
            AutoScaleMode = AutoScaleMode.Dpi;
            ClientSize = new Size(420, 188);
            Controls.Add(Label2);
            Controls.Add(label1);
            Controls.Add(printerCmb);
            Controls.Add(label3);
            Controls.Add(topMarginNum);
            Controls.Add(label4);
            Controls.Add(leftMarginNum);
            Controls.Add(Button1);
            Controls.Add(Button9);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "wndOutputPrnSetting_Public";
            ShowInTaskbar = false;
            ((System.ComponentModel.ISupportInitialize)(topMarginNum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(leftMarginNum)).EndInit();
            ResumeLayout(false);
        }
    }
}
