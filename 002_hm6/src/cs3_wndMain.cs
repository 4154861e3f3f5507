/*
 * Condition form for a custom monthly tally, covering a date range and a staff member. The
 * constructor takes the shared database object from _020_mdb.Instance, opens it if needed, fills
 * the fields from the given CONDITIONS and builds the staff list from cs3_Staff. F1 checks the
 * dates and rewrites them in a fixed format, passes the conditions to cs3_wndMainSubClass, opens
 * cs3_wndMainView with this form and hides itself. F9 closes the form.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using _900VB6LIKEMODULES;

namespace hm6
{
    /// <summary>
    /// カスタム月次集計の条件（期間とスタッフ）
    /// </summary>
    public class cs3_wndMain : Form
    {
        private System.ComponentModel.IContainer components = null;
        internal Label Label2;
        internal Label label1;
        internal Label label3;
        internal Label label4;
        internal TextBox date1Txt;
        internal TextBox date2Txt;
        internal ComboBox staffCmb;
        internal Button Button1;
        internal Button Button9;

        /// <summary>
        /// Instance returns the shared database object, and v6 and sub both work through it.
        /// </summary>
        private _020_mdb db = _020_mdb.Instance();
        private cs3_wndMainSubClass sub = new cs3_wndMainSubClass();
        private _900_VB6Modules v6;

        private const string STAFFALL = "（全員）";

        public cs3_wndMain(cs3_wndMainSubClass.CONDITIONS sd)
        {
            InitializeComponent();

            v6 = db.V6;
            sub.db = db;

            try
            {
                Cursor = Cursors.WaitCursor;

                Text = _000_cs3.APPNAME + " " + _000_cs3.VERSION;
                Icon = Properties.Resources.sc3;
                Label2.Text = _000_cs3.APPNAME;

                v6.windowSetCenter(this);
                v6.windowButtonInitialize(this);
                v6.windowSetTabs(this);

                KeyPreview = true;
                KeyDown += FormKeyDown;

                // SYREBEX.MDBを開く（開いていなければ）
                if (db.Cn == null || db.Cn.State != ConnectionState.Open)
                {
                    // A failed open only shows the message and the constructor carries on; F1
                    // checks db.Cn again before opening results.
                    if (db.Open() == false)
                    {
                        v6.sxMsgBoxCritical(_020_mdb.DBNAME + "を開けません。\n(" + db.DbFileName() + ")", true, Text);
                    }
                }

                date1Txt.Text = sd.date1;
                date2Txt.Text = sd.date2;

                // The all-staff entry is always at index 0, which is the fallback selection.
                staffCmb.Items.Add(STAFFALL);
                if (db.Cn != null)
                {
                    foreach (cs3_Staff.Staff s in new cs3_Staff().Get(null))
                    {
                        // Empty names and duplicate names are skipped.
                        if (s.name.Length > 0 && staffCmb.Items.Contains(s.name) == false)
                        {
                            staffCmb.Items.Add(s.name);
                        }
                    }
                }
                if (sd.staff != null && sd.staff.Length > 0)
                {
                    // A stored staff name that is not in the list is added so it can still be
                    // selected.
                    if (staffCmb.Items.Contains(sd.staff) == false)
                    {
                        staffCmb.Items.Add(sd.staff);
                    }
                    staffCmb.SelectedItem = sd.staff;
                }
                else
                {
                    staffCmb.SelectedIndex = 0;
                }

                Cursor = Cursors.Default;
            }
            catch (Exception)
            {
                // On any exception the cursor is reset and the fields keep whatever was set up to
                // that point.
                Cursor = Cursors.Default;
            }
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

        private void Button1_Click(object sender, EventArgs e)
        {
            functionMenu(1);
        }

        private void Button9_Click(object sender, EventArgs e)
        {
            functionMenu(9);
        }

        /// <summary>
        /// 1:集計（条件を記憶して結果画面を開く。この画面は結果画面が閉じるときに閉じる） 9:閉じる
        /// </summary>
        private void functionMenu(int index)
        {
            switch (index)
            {
                case 1:
                    // Each date is parsed with the invariant culture and rewritten as yyyy/MM/dd,
                    // so an ordinal string compare orders the dates. For example, day 5 becomes 05
                    // and sorts before 10.
                    string d1 = v6.isDate(date1Txt.Text) ? DateTime.Parse(date1Txt.Text, System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture) : "";
                    string d2 = v6.isDate(date2Txt.Text) ? DateTime.Parse(date2Txt.Text, System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture) : "";
                    // The range is rejected when a field is empty or invalid or when the start is
                    // after the end; equal dates pass.
                    if (d1.Length == 0 || d2.Length == 0 || string.CompareOrdinal(d1, d2) > 0)
                    {
                        v6.sxMsgBox("期間を正しく入力して下さい", 8, Text);
                        date1Txt.Focus();
                        return;
                    }
                    if (db.Cn == null)
                    {
                        v6.sxMsgBoxCritical(_020_mdb.DBNAME + "を開けません。\n(" + db.DbFileName() + ")", true, Text);
                        return;
                    }

                    // The all-staff entry is sent as an empty string.
                    string staff = staffCmb.Text.Equals(STAFFALL) ? "" : staffCmb.Text;
                    cs3_wndMainSubClass.CONDITIONS sd = sub.conditionsSet(d1, d2, staff);
                    // The conditions pass through conditionsPut before the result window opens.
                    sub.conditionsPut(sd);

                    cs3_wndMainView f = new cs3_wndMainView(sd, this);
                    // The form is hidden rather than closed, so it stays alive for the view that
                    // received it.
                    Hide();
                    f.Show();
                    break;
                case 9:
                    Close();
                    break;
            }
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
            date1Txt = new TextBox();
            date2Txt = new TextBox();
            staffCmb = new ComboBox();
            Button1 = new Button();
            Button9 = new Button();
            SuspendLayout();
            // 
            // Label2
            // 
            Label2.BackColor = Color.RoyalBlue;
            Label2.Dock = DockStyle.Top;
            Label2.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Label2.ForeColor = Color.White;
            Label2.Location = new Point(0, 0);
            Label2.Name = "Label2";
            Label2.Size = new Size(384, 25);
            Label2.TabIndex = 0;
            Label2.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // label1
            // 
            label1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label1.Location = new Point(12, 42);
            label1.Name = "label1";
            label1.Size = new Size(80, 20);
            label1.TabIndex = 1;
            label1.Text = "期間";
            // 
            // date1Txt
            // 
            date1Txt.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            date1Txt.Location = new Point(98, 39);
            date1Txt.MaxLength = 10;
            date1Txt.Name = "date1Txt";
            date1Txt.Size = new Size(110, 23);
            date1Txt.TabIndex = 2;
            // 
            // label3
            // 
            label3.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label3.Location = new Point(214, 42);
            label3.Name = "label3";
            label3.Size = new Size(24, 20);
            label3.TabIndex = 3;
            label3.Text = "～";
            // 
            // date2Txt
            // 
            date2Txt.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            date2Txt.Location = new Point(244, 39);
            date2Txt.MaxLength = 10;
            date2Txt.Name = "date2Txt";
            date2Txt.Size = new Size(110, 23);
            date2Txt.TabIndex = 4;
            // 
            // label4
            // 
            label4.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label4.Location = new Point(12, 78);
            label4.Name = "label4";
            label4.Size = new Size(80, 20);
            label4.TabIndex = 5;
            label4.Text = "スタッフ";
            // 
            // staffCmb
            // 
            staffCmb.DropDownStyle = ComboBoxStyle.DropDownList;
            staffCmb.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            staffCmb.Location = new Point(98, 75);
            staffCmb.Name = "staffCmb";
            staffCmb.Size = new Size(256, 24);
            staffCmb.TabIndex = 6;
            // 
            // Button1
            // 
            Button1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button1.Location = new Point(98, 118);
            Button1.Name = "Button1";
            Button1.Size = new Size(123, 25);
            Button1.TabIndex = 7;
            Button1.Text = "F1:集計";
            Button1.UseVisualStyleBackColor = true;
            Button1.Click += Button1_Click;
            // 
            // Button9
            // 
            Button9.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button9.Location = new Point(231, 118);
            Button9.Name = "Button9";
            Button9.Size = new Size(123, 25);
            Button9.TabIndex = 8;
            Button9.Text = "F9:閉じる";
            Button9.UseVisualStyleBackColor = true;
            Button9.Click += Button9_Click;
            // 
            // cs3_wndMain
            // 
            AutoScaleDimensions = new SizeF(96F, 96F);
            AutoScaleMode = AutoScaleMode.Dpi;
            ClientSize = new Size(384, 156);
            Controls.Add(Label2);
            Controls.Add(label1);
            Controls.Add(date1Txt);
            Controls.Add(label3);
            Controls.Add(date2Txt);
            Controls.Add(label4);
            Controls.Add(staffCmb);
            Controls.Add(Button1);
            Controls.Add(Button9);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "cs3_wndMain";
            StartPosition = FormStartPosition.CenterScreen;
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
