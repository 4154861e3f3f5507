/*
 * Drives the custom monthly report through its Windows Forms screens, and checks the date, tax and
 * repeat-rate helpers the report relies on. Each UI test seeds a fresh database with TestUtil and
 * opens the report with OpenReport. Presser steps, tried on a timer, answer the modal selection,
 * file and message windows that a button raises, while TestUtil.Pump keeps messages flowing.
 * Registry settings and the shared _020_mdb instance outlive a test, so the finally blocks put
 * STARTMONTH back and close both the view and the database instance.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using ClosedXML.Excel;
using Xunit;

namespace hm6.Tests
{
    /// <summary>
    /// カスタム月次集計（cs3_wndMain → cs3_wndMainView）
    /// </summary>
    public class ReportTests
    {
        /// <summary>
        /// HKCU key that holds the report's settings. The tests write TAXMODE and STARTMONTH here,
        /// and the values persist into later tests.
        /// </summary>
        const string PREFERENCE = @"SOFTWARE\MITEBEX\HM6\CUSTOM\CS3PREFERENCE";

        /// <summary>
        /// Parameterless instance with no button or mark images, which the registry and date
        /// helpers used here do not need.
        /// </summary>
        readonly _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();

        /// <summary>
        /// 条件画面の F1 で集計を開き、集計完了のメッセージを閉じて結果画面を返す
        /// </summary>
        cs3_wndMainView OpenReport(string d1, string d2)
        {
            // The condition set is built from the two dates with an empty third argument and
            // handed to the condition screen.
            var sub = new cs3_wndMainSubClass { db = _020_mdb.Instance() };
            var main = new cs3_wndMain(sub.conditionsSet(d1, d2, ""));
            main.Show();
            var msg = new List<string>();
            // The presser is started before the click so that its timer can press Button1 on the
            // completion box even while the click is still running.
            using (var p = new Presser(Presser.Box("Button1", msg)))
            {
                TestUtil.Find<Button>(main, "Button1").PerformClick();
                // Waiting for the view as well as for the step covers a view that appears only
                // after the box closes. Pump gives up after its 30-second default.
                Assert.True(TestUtil.Pump(() => p.Done && TestUtil.Open<cs3_wndMainView>() != null));
            }
            // msg holds the label text of the one box the step answered.
            Assert.Equal("集計完了。結果を表示します", msg.Single());
            return TestUtil.Open<cs3_wndMainView>();
        }

        /// <summary>
        /// 表 table を CSV に書いて読む
        /// </summary>
        static string[] Csv(cs3_wndMainView view, string dir, int table)
        {
            string fn = Path.Combine(dir, table + ".csv");
            Export(view, "csvBtn" + table, fn);
            // The file is read as code page 932, so its Japanese text must be written in that
            // encoding for the prefix checks to match.
            return File.ReadAllLines(fn, Encoding.GetEncoding(932));
        }

        /// <summary>
        /// F1:出力 → 表 table を CSV（101～）か Excel（201～）で file に書く
        /// </summary>
        static void Export(cs3_wndMainView view, string button, string file)
        {
            // Three steps run in order: press the table's button on the output selection form,
            // then fill the file name on the output form and press its Button1, then press Button1
            // on the final message box. A step that finds no window returns false and is retried
            // on the next tick.
            using (var p = new Presser(
                () =>
                {
                    var sel = TestUtil.Open<cs3_wndMainViewPrnSel>();
                    if (sel == null) return false;
                    TestUtil.Click(TestUtil.Find<Button>(sel, button));
                    return true;
                },
                () =>
                {
                    var o = TestUtil.Open<wndEXCELCSVOut>();
                    if (o == null) return false;
                    // The text is set directly and only the button press is posted, so the name is
                    // in place before the click runs.
                    TestUtil.Find<TextBox>(o, "fileNameTxt").Text = file;
                    TestUtil.Click(TestUtil.Find<Button>(o, "Button1"));
                    return true;
                },
                Presser.Box("Button1")))
            {
                // Button7 is the view's output button. Pump returns once all three steps have run.
                TestUtil.Find<Button>(view, "Button7").PerformClick();
                Assert.True(TestUtil.Pump(() => p.Done));
            }
        }

        // 集計の4つの表が伝票から作られ、CSV と Excel に書ける
        [Fact]
        public void ReportShowsTablesAndExports()
        {
            // Written before OpenReport so the report reads it when it aggregates. The totals
            // checked below assume this mode.
            v6._putini(PREFERENCE, "TAXMODE", "1");
            using (var cn = TestUtil.NewDb())
            {
                // Rows are positional and follow the column order NewDb creates: Code, Name, kana,
                // SectionCode, Resign, CODEINDEX.
                TestUtil.Exec(cn, "INSERT INTO [Staff] VALUES ('1','山田','ﾔﾏﾀﾞ','','0','1')");
                // Both customers have MotiveCode 1, which NewDb seeds as the motive name checked
                // in table 2.
                TestUtil.Exec(cn, "INSERT INTO [Tks] VALUES ('100','佐藤','','','','1','1'),('200','鈴木','','','','1','2')");
                // Item 10 is in ItemClass1 1 and item 20 in class 2. The slips use only item 10
                // with class 1.
                TestUtil.Exec(cn, "INSERT INTO [Item] VALUES ('10','カット','1','','1'),('20','シャンプー','2','','2')");
                // 佐藤は3月が初回で5月に再来、鈴木は5月が初回（新規）
                TestUtil.Slip(cn, "1", "2024/03/10", "100", "1", "10", "1", "1", "4000", "320");
                // Slip 1 falls before the May range, so only slips 2 and 3 count toward May: 4,000
                // and 1,100.
                TestUtil.Slip(cn, "2", "2024/05/10", "100", "1", "10", "1", "1", "4000", "320");
                // Under Slip's rule the bracketed tax marks a tax-included slip, so 1,100 less 100
                // gives the 1,000 in table 1.
                TestUtil.Slip(cn, "3", "2024/05/20", "200", "1", "10", "1", "2", "1100", "(100)");
            }

            // The range covers May 2024 only.
            var view = OpenReport("2024/05/01", "2024/05/31");
            try
            {
                // A unique temp folder keeps this run's output files apart from any earlier run.
                string dir = Path.Combine(Path.GetTempPath(), "hm6out_" + Guid.NewGuid().ToString("N"));
                // 1.スタッフ別：技術 4,000 + 1,000（内税 1,100 を税抜に）、店販 0
                Assert.StartsWith("\"山田\",\"5000\",\"0\"", Csv(view, dir, 1)[1]);
                // 2.新規客の来店動機、3.リピート率：3月の新規客は2ヶ月で100%再来
                Assert.Contains(Csv(view, dir, 2), r => r.StartsWith("\"紹介\",\"1\""));
                // Matching on a prefix lets a row carry further columns after the checked ones.
                Assert.Contains(Csv(view, dir, 3), r => r.StartsWith("\"山田\",\"(新)\",\"100.00%\""));
                // 4.売上区分別（Excel）：現金 5,100
                Export(view, "excelBtn4", Path.Combine(dir, "4.xlsx"));
                // The Excel output is read back with ClosedXML, and the sheet is looked up by its
                // name.
                using (var wb = new XLWorkbook(Path.Combine(dir, "4.xlsx")))
                {
                    var ws = wb.Worksheet("売上区分別集計表");
                    Assert.Equal("現金", ws.Cell(2, 1).GetString());
                    // 5,100 is the May total of both slips: 4,000 plus the tax-included 1,100.
                    Assert.Equal(5100m, ws.Cell(2, 2).GetValue<decimal>());
                }
                // 1ヶ月目から（STARTMONTH 2）の集計でも、月は区の次の列から
                view.Close();
                // The first view is closed before STARTMONTH changes, so the second report is
                // aggregated under the new setting.
                v6._putini(PREFERENCE, "STARTMONTH", "2");
                view = OpenReport("2024/05/01", "2024/05/31");
                // This is the same prefix as before, with 0.00% inserted ahead of 100.00%.
                Assert.Contains(Csv(view, dir, 3), r => r.StartsWith("\"山田\",\"(新)\",\"0.00%\",\"100.00%\""));
            }
            finally
            {
                // STARTMONTH is put back to 1 even when an assert fails, because the key is shared
                // with the next test. When the test got that far, the view closed here is the
                // second one.
                v6._putini(PREFERENCE, "STARTMONTH", "1");
                view.Close();
                // Closing the shared database instance lets the next test's NewDb start without
                // it.
                _020_mdb.Instance().Close();
            }
        }
    
        /// <summary>
        /// 印刷プレビューに見えているページ（白い部分）の大きさ
        /// </summary>
        static Size PreviewPage(Control ppc)
        {
            // The control is rendered off screen into a bitmap of its own size, and then every
            // pixel is scanned.
            using (var bmp = new Bitmap(ppc.Width, ppc.Height))
            {
                ppc.DrawToBitmap(bmp, new Rectangle(Point.Empty, ppc.Size));
                // The box starts inverted, so the first white pixel sets all four edges.
                int x1 = bmp.Width, y1 = bmp.Height, x2 = -1, y2 = -1;
                for (int y = 0; y < bmp.Height; y++)
                {
                    for (int x = 0; x < bmp.Width; x++)
                    {
                        if (bmp.GetPixel(x, y).ToArgb() == Color.White.ToArgb())
                        {
                            x1 = Math.Min(x1, x); y1 = Math.Min(y1, y); x2 = Math.Max(x2, x); y2 = Math.Max(y2, y);
                        }
                    }
                }
                // The bounds are inclusive: white from x=10 to x=209 gives a width of 200. With no
                // white pixel the width comes out as -Width, so the landscape assert fails.
                return new Size(x2 - x1 + 1, y2 - y1 + 1);
            }
        }

        /// <summary>
        /// プレビューのページを作っている（Mono の印刷中の画面が出ている）。その間に描かせると二重に印刷が走る
        /// </summary>
        static bool Printing()
        {
            // Windows are matched by type name, not by type, and only visible ones count.
            return Application.OpenForms.Cast<Form>().Any(o => o.Visible && o.GetType().Name == "PrintingDialog");
        }

        // 印刷プレビュー：横向きに印刷する集計表が、横長のページで見える
        [Fact]
        public void PreviewShowsLandscapePage()
        {
            // A staff row and one slip are enough to give the report something to print.
            using (var cn = TestUtil.NewDb())
            {
                TestUtil.Exec(cn, "INSERT INTO [Staff] VALUES ('1','山田','ﾔﾏﾀﾞ','','0','1')");
                // Customer 100 and item 10 have no master rows in this test; only the printed page
                // shape is checked.
                TestUtil.Slip(cn, "1", "2024/05/10", "100", "1", "10", "1", "1", "4000", "320");
            }

            var view = OpenReport("2024/05/01", "2024/05/31");
            // Set by the second step's closure and read after the presser is disposed.
            Size page = Size.Empty;
            try
            {
                using (var p = new Presser(
                    () =>
                    {
                        var sel = TestUtil.Open<cs3_wndMainViewPrnSel>();
                        if (sel == null) return false;
                        // Button2 on the selection form leads to the print preview window.
                        TestUtil.Click(TestUtil.Find<Button>(sel, "Button2"));
                        return true;
                    },
                    () =>
                    {
                        var f = TestUtil.Open<_500PRNMODULES.wndOutputPrnPreview>();
                        // Returning false retries on the next tick, so measuring waits until the
                        // preview exists and no printing dialog is visible.
                        if (f == null || Printing()) return false;
                        page = PreviewPage(TestUtil.Find<PrintPreviewControl>(f, "ppc"));
                        // Button9 must close the preview, because Pump below waits for it to
                        // disappear.
                        TestUtil.Click(TestUtil.Find<Button>(f, "Button9"));
                        return true;
                    }))
                {
                    TestUtil.Find<Button>(view, "Button7").PerformClick();
                    // Waiting for the preview to be gone, and not just for the steps, keeps its
                    // closing inside the test.
                    Assert.True(TestUtil.Pump(() => p.Done && TestUtil.Open<_500PRNMODULES.wndOutputPrnPreview>() == null));
                }
                // The message carries the measured size, so a failure shows both width and height.
                Assert.True(page.Width > page.Height, "page " + page);
            }
            finally
            {
                view.Close();
                _020_mdb.Instance().Close();
            }
        }

        // 月度：締日を過ぎた日は翌月度、月度の期間は前月の締日の翌日から（30以上は月末締め）
        [Theory]
        [InlineData("2024/12/25", "20", 2025, 1, "2024/12/21", "2025/01/20")]
        [InlineData("2024/12/20", "20", 2024, 12, "2024/11/21", "2024/12/20")]
        [InlineData("2024/02/10", "31", 2024, 2, "2024/02/01", "2024/02/29")]
        [InlineData("2023/03/15", "29", 2023, 3, "2023/03/01", "2023/03/29")]
        public void BillingMonth(string date, string shimebi, int y, int m, string d1, string d2)
        {
            int yy = 0, mm = 0;
            string s1 = "", s2 = "";
            // For 2024/12/25 with closing day 20: day 25 is past 20, so the month becomes 2025/01,
            // and getMonthDay then gives 2024/12/21 to 2025/01/20.
            v6.getMonthGatsudo(date, shimebi, ref yy, ref mm);
            v6.getMonthDay(yy, mm, shimebi, ref s1, ref s2);
            Assert.Equal(new object[] { y, m, d1, d2 }, new object[] { yy, mm, s1, s2 });
        }

        // 消費税：2019/10/01 から 10%、2014/04/01 から 8%、その前は 5%
        [Theory]
        [InlineData("2014/03/31", "1.05")]
        [InlineData("2014/04/01", "1.08")]
        [InlineData("2019/10/01", "1.10")]
        public void TaxRate(string date, string rate)
        {
            // decimal equality is by value, so the parsed 1.10 equals a 1.1 result despite the
            // trailing zero.
            Assert.Equal(decimal.Parse(rate), new cs3_System().taxPar(date));
        }

        // リピート率：再来数 / 客数 の百分率、客数 0 は 0%
        [Theory]
        [InlineData(12, 3, 25.0)]
        [InlineData(0, 0, 0.0)]
        public void RepeatRate(int count, int result, double rate)
        {
            // Only index 2 of the counters is set and read.
            var d = new cs3_wndMainSubClass().dtype3_init("1", "山田", "", 36);
            d.newCount[2] = count;
            d.newCountResult[2] = result;
            // 3 repeats out of 12 customers gives 25.0. A count of 0 must give 0.0 rather than
            // fail on the zero divisor.
            Assert.Equal(rate, d.newRepeat(2));
        }
    }
}
