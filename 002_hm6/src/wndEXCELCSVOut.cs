/*
 * Runs a caller-supplied table export to a CSV or xlsx file and proposes a free file name on the
 * desktop. The caller provides delegates for an optional preparation step, the row and column
 * counts, and getData, which fills a string grid whose row 0 holds the headings. outPut calls them
 * in that order, sizes the grid as data rows plus one, then writes it with csvWrite or excelWrite.
 * The running flag blocks a second start and turns F9 from "close" into a STOP request. On success
 * the dialog closes with OK; after a stop or an error it stays open for another try.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using _900VB6LIKEMODULES;
using ClosedXML.Excel;

namespace hm6
{
    /// <summary>
    /// 表のCSV、Excel出力（行0が見出し、1行目からデータ。呼び出し元の getData が配列を埋める）
    /// </summary>
    public class wndEXCELCSVOut : Form
    {
        public delegate int getDataCount();
        public delegate int getFieldCount();
        /// <summary>
        /// getData receives the grid by ref, the row count including the heading row, the column
        /// count and the progress bar as an object; outPut ignores its bool return and goes only by
        /// STOP.
        /// </summary>
        public delegate bool getData(IWin32Window owner, ref string[,] data, int dataCount, int dataFieldCount, object PB1);
        public delegate void getDataSet();

        /// <summary>
        /// 中止ボタンが押された（getData が行ごとに見る）
        /// </summary>
        public bool STOP = false;

        private System.ComponentModel.IContainer components = null;
        internal Label Label2;
        internal Label label1;
        internal TextBox fileNameTxt;
        internal Button Button3;
        internal ProgressBar PB1;
        internal Button Button1;
        internal Button Button9;

        private string sheetName;
        private bool excelMode;
        private bool fileOpen;
        private getData dataGet;
        private getDataCount dataCountGet;
        private getFieldCount fieldCountGet;
        private getDataSet dataSet;
        private _900_VB6Modules v6;
        /// <summary>
        /// True from the start of outPut until it finishes or fails; functionMenu reads it to
        /// refuse a second export and to decide what F9 does.
        /// </summary>
        private bool running = false;

        public wndEXCELCSVOut(string title, string _sheetName, bool _excelMode, getData _getData, getDataCount _getDataCount, getFieldCount _getFieldCount, getDataSet _getDataSet, bool _fileOpen, Icon icon,
            Image Ba, Image Bb, Image Bc, Image info1, Image info2, Image info3, Image info4)
        {
            InitializeComponent();

            sheetName = _sheetName;
            excelMode = _excelMode;
            fileOpen = _fileOpen;
            dataGet = _getData;
            dataCountGet = _getDataCount;
            fieldCountGet = _getFieldCount;
            dataSet = _getDataSet;
            // The images are handed only to the helper created here; no other member of this form
            // uses them.
            v6 = new _900_VB6Modules(Ba, Bb, Bc, info1, info2, info3, info4);

            Text = title + (excelMode ? " Excel出力" : " CSV出力");
            Label2.Text = Text;
            Icon = icon;

            // 出力先はデスクトップ（同じ名前があれば 01、02… をつける）
            fileNameTxt.Text = writeFileName(v6.desktop(), title, excelMode ? "xlsx" : "csv");
            // The progress bar stays hidden until an export starts and is hidden again after a
            // stop or a failure.
            PB1.Visible = false;

            v6.windowSetCenter(this);
            v6.windowButtonInitialize(this);

            KeyPreview = true;
            KeyDown += FormKeyDown;
        }

        /// <summary>
        /// Tries name.ext first, then name01.ext through name99.ext, and returns the first that
        /// does not exist; with 集計.csv and 集計01.csv present it returns 集計02.csv. If all of them
        /// exist, the loop ends at i = 100 and name99.ext is returned even though it exists.
        /// </summary>
        private string writeFileName(string folder, string name, string ext)
        {
            string fn = Path.Combine(folder, name + "." + ext);
            for (int i = 1; File.Exists(fn) && i < 100; i++)
            {
                fn = Path.Combine(folder, name + i.ToString("00") + "." + ext);
            }
            return fn;
        }

        /// <summary>
        /// Only F1 and F9 are mapped; the browse action (3) is reachable only through its button.
        /// </summary>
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
        /// 1:出力 3:出力先の指定 9:中止、閉じる
        /// </summary>
        private void functionMenu(int index)
        {
            switch (index)
            {
                case 1:
                    if (running == false)
                    {
                        outPut();
                    }
                    break;
                case 3:
                    using (SaveFileDialog sfd = new SaveFileDialog())
                    {
                        // Only the file-name part is proposed; the folder currently in the text
                        // box is not passed to the dialog.
                        sfd.FileName = Path.GetFileName(fileNameTxt.Text);
                        sfd.Filter = excelMode ? "Excel (*.xlsx)|*.xlsx" : "CSV (*.csv)|*.csv";
                        if (sfd.ShowDialog(this) == DialogResult.OK)
                        {
                            fileNameTxt.Text = sfd.FileName;
                        }
                    }
                    break;
                case 9:
                    // While an export runs, F9 only sets STOP, and the form stays open until
                    // outPut returns.
                    if (running)
                    {
                        STOP = true;
                    }
                    else
                    {
                        DialogResult = DialogResult.Cancel;
                        Close();
                    }
                    break;
            }
        }

        //==============================================================================
        // 関数 outPut
        //
        // 引数  なし
        // 戻値　なし（データを取り込んでファイルに書く）
        //==============================================================================
        private void outPut()
        {
            string fn = fileNameTxt.Text;
            // running and the disabled button keep a second F1 or click from starting another
            // export while this one is inside the delegates.
            running = true;
            STOP = false;
            Button1.Enabled = false;
            try
            {
                if (dataSet != null)
                {
                    dataSet();
                }
                // Example: 50 data rows and 6 fields make a 51×6 grid, and the progress bar runs
                // from 0 to 51.
                int rows = dataCountGet() + 1; //見出し＋データ
                int cols = fieldCountGet();
                string[,] data = new string[rows, cols];

                PB1.Minimum = 0;
                PB1.Maximum = rows;
                PB1.Value = 0;
                PB1.Visible = true;

                // The writers below use the rows and cols computed here, so if getData replaces
                // the array through ref, the new one must be at least that size.
                dataGet(this, ref data, rows, cols, PB1);

                // STOP is checked only after getData returns; a stopped export writes no file and
                // leaves the dialog open.
                if (STOP)
                {
                    v6.sxMsgBox("出力を中止しました", 4, Text);
                }
                else
                {
                    string folder = Path.GetDirectoryName(fn);
                    // A bare file name in the box gives an empty folder, so nothing is created and
                    // the file goes to the working directory.
                    if (folder.Length > 0)
                    {
                        v6.mkFolder(folder);
                    }
                    if (excelMode)
                    {
                        excelWrite(fn, data, rows, cols);
                    }
                    else
                    {
                        csvWrite(fn, data, rows, cols);
                    }
                    v6.sxMsgBox("[" + Path.GetFileName(fn) + "]を作成しました", 4, Text);
                    if (fileOpen)
                    {
                        // The written file is opened with its associated program only when the
                        // caller asked for it.
                        Process.Start(fn);
                    }
                    DialogResult = DialogResult.OK;
                    running = false;
                    Close();
                    // The success path returns here and skips the reset below, since the form is
                    // already closing.
                    return;
                }
            }
            catch (Exception ex)
            {
                // A failure in any delegate or writer lands here; the exception text is shown, and
                // the code after this block re-enables the button so the user can retry.
                v6.sxMsgBox("出力できませんでした。\n" + ex.Message, 8, Text);
            }
            running = false;
            Button1.Enabled = true;
            PB1.Visible = false;
        }

        //==============================================================================
        // 関数 csvWrite
        //
        // 引数  ファイル名、データ、行数、列数
        // 戻値　なし（Shift_JIS、全項目を "" で囲む）
        //==============================================================================
        private void csvWrite(string fn, string[,] data, int rows, int cols)
        {
            // Code page 932 is Shift_JIS, and append is false, so an existing file is overwritten.
            // Every field is quoted and inner quotes are doubled: a"b becomes "a""b" and a null
            // cell becomes "", so each line has exactly cols fields.
            using (StreamWriter sw = new StreamWriter(fn, false, Encoding.GetEncoding(932)))
            {
                for (int r = 0; r < rows; r++)
                {
                    StringBuilder sb = new StringBuilder();
                    for (int c = 0; c < cols; c++)
                    {
                        if (c > 0)
                        {
                            sb.Append(",");
                        }
                        sb.Append("\"" + (data[r, c] ?? "").Replace("\"", "\"\"") + "\"");
                    }
                    sw.WriteLine(sb.ToString());
                }
            }
        }

        //==============================================================================
        // 関数 excelWrite
        //
        // 引数  ファイル名、データ、行数、列数
        // 戻値　なし（シート名は sheetName、数値は数値のセルにする）
        //==============================================================================
        private void excelWrite(string fn, string[,] data, int rows, int cols)
        {
            using (XLWorkbook wb = new XLWorkbook())
            {
                IXLWorksheet ws = wb.Worksheets.Add(sheetName);
                for (int r = 0; r < rows; r++)
                {
                    for (int c = 0; c < cols; c++)
                    {
                        string s = data[r, c] ?? "";
                        decimal d;
                        // Row 0 stays text, so headings that look numeric are kept as typed.
                        // NumberStyles.Number with the invariant culture accepts a sign, a dot
                        // decimal and comma thousands, so "1,234.5" becomes the number 1234.5
                        // while "12%" stays text.
                        if (r > 0 && decimal.TryParse(s, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out d))
                        {
                            // ClosedXML cells are 1-based, so grid cell [0,0] goes to A1.
                            ws.Cell(r + 1, c + 1).SetValue(d);
                        }
                        else
                        {
                            ws.Cell(r + 1, c + 1).SetValue(s);
                        }
                    }
                }
                wb.SaveAs(fn);
            }
        }

        private void Button1_Click(object sender, EventArgs e)
        {
            functionMenu(1);
        }

        private void Button3_Click(object sender, EventArgs e)
        {
            functionMenu(3);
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
            fileNameTxt = new TextBox();
            Button3 = new Button();
            PB1 = new ProgressBar();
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
            Label2.Name = "Label2";
            Label2.Size = new Size(520, 25);
            Label2.TabIndex = 0;
            Label2.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // label1
            // 
            label1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label1.Location = new Point(12, 42);
            label1.Name = "label1";
            label1.Size = new Size(70, 20);
            label1.Text = "出力先";
            // 
            // fileNameTxt
            // 
            fileNameTxt.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            fileNameTxt.Location = new Point(88, 39);
            fileNameTxt.Name = "fileNameTxt";
            fileNameTxt.Size = new Size(330, 23);
            fileNameTxt.TabIndex = 1;
            // 
            // Button3
            // 
            Button3.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button3.Location = new Point(424, 38);
            Button3.Name = "Button3";
            Button3.Size = new Size(84, 25);
            Button3.TabIndex = 2;
            Button3.Text = "参照";
            Button3.UseVisualStyleBackColor = true;
            Button3.Click += Button3_Click;
            // 
            // PB1
            // 
            PB1.Location = new Point(12, 76);
            PB1.Name = "PB1";
            PB1.Size = new Size(496, 18);
            PB1.TabIndex = 3;
            // 
            // Button1
            // 
            Button1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button1.Location = new Point(252, 106);
            Button1.Name = "Button1";
            Button1.Size = new Size(123, 25);
            Button1.TabIndex = 4;
            Button1.Text = "F1:出力";
            Button1.UseVisualStyleBackColor = true;
            Button1.Click += Button1_Click;
            // 
            // Button9
            // 
            Button9.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button9.Location = new Point(385, 106);
            Button9.Name = "Button9";
            Button9.Size = new Size(123, 25);
            Button9.TabIndex = 5;
            Button9.Text = "F9:中止";
            Button9.UseVisualStyleBackColor = true;
            Button9.Click += Button9_Click;
            // 
            // wndEXCELCSVOut
            // 
            AutoScaleDimensions = new SizeF(96F, 96F);
            AutoScaleMode = AutoScaleMode.Dpi;
            ClientSize = new Size(520, 142);
            Controls.Add(Label2);
            Controls.Add(label1);
            Controls.Add(fileNameTxt);
            Controls.Add(Button3);
            Controls.Add(PB1);
            Controls.Add(Button1);
            Controls.Add(Button9);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "wndEXCELCSVOut";
            ShowInTaskbar = false;
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
