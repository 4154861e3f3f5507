/*
 * Builds the throwaway database and drives the Windows Forms screens for the tests. NewDb points
 * the program's registry setting at a fresh temp folder and creates every table with TEXT columns
 * in a SQLite file, which Exec and Slip then fill. Open, Find, Click and Pump locate controls,
 * press them and keep the message loop running. Presser queues steps that a 100 ms timer tries in
 * order, so a modal window raised by a click is answered from inside its own message loop.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Mono.Data.Sqlite;
using Xunit;

// レジストリ（HKCU）と _020_mdb.Instance() を共有するので順に実行する
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace hm6.Tests
{
    /// <summary>
    /// テストの下ごしらえ：SYREBEX.MDB（hm6 が読む表と列だけ）と画面の操作
    /// </summary>
    static class TestUtil
    {
        /// <summary>
        /// HKCU key whose PATH and SHIMEBI values NewDb overwrites for every test.
        /// </summary>
        const string CS3DB = @"SOFTWARE\MITEBEX\HM6\CUSTOM\CS3DB";

        /// <summary>
        /// Each row is a table name followed by its column names, in the order that INSERT
        /// statements without a column list rely on.
        /// </summary>
        static readonly string[][] tables =
        {
            new[] { "Staff", "Code", "Name", "kana", "SectionCode", "Resign", "CODEINDEX" },
            new[] { "ItemClass1", "Code", "Name", "CODEINDEX" },
            new[] { "ItemClass2", "Code", "Name", "ItemClass1Code", "CODEINDEX" },
            new[] { "Item", "Code", "Name", "ItemClass1Code", "ItemClass2Code", "CODEINDEX" },
            new[] { "Tks", "Code", "Name", "Class1Code", "Class2Code", "Class3Code", "MotiveCode", "CODEINDEX" },
            new[] { "TksClass", "Code", "Name", "CODEINDEX" },
            new[] { "Motive", "Code", "Name", "CODEINDEX" },
            new[] { "Uri_Main", "Index", "Code", "Date", "TksCode", "SectionCode", "StaffCode", "HelpStaff", "Genkin", "UriClass", "WorkTime1_h", "WorkTime1_m", "WorkTime2_h", "WorkTime2_m", "WorkTime", "Tax", "MinTotal", "Nebiki1", "Nebiki2", "Total" },
            new[] { "Uri_Sub", "Index", "RefIndex", "ItemCode", "ItemName", "ItemClass1Code", "ItemClass2Code", "Flag", "ZeiKubun", "PKubun", "P", "WariMode", "WariPar", "PointRiyou1", "PointRiyou2", "Unit", "Tanka", "Kingaku" },
        };

        /// <summary>
        /// 新しいフォルダに SYREBEX.MDB を作り、hm6 の DB 設定（CS3DB\PATH）をそこに向ける
        /// </summary>
        public static SqliteConnection NewDb()
        {
            string folder = Path.Combine(Path.GetTempPath(), "hm6test_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            var v6 = new _900VB6LIKEMODULES._900_VB6Modules();
            v6._putini(CS3DB, "PATH", folder);
            v6._putini(CS3DB, "SHIMEBI", "31");
            // The shared instance is closed after PATH is switched, so it does not keep a
            // connection to a previous test's folder.
            _020_mdb.Instance().Close();

            // The file name comes from _020_mdb.DBNAME, placed inside the folder just registered.
            var cn = new SqliteConnection("Data Source=" + Path.Combine(folder, _020_mdb.DBNAME));
            cn.Open();
            foreach (var t in tables)
            {
                // For example, Motive becomes CREATE TABLE [Motive] ([Code] TEXT,[Name]
                // TEXT,[CODEINDEX] TEXT), so every value is stored as text.
                Exec(cn, "CREATE TABLE [" + t[0] + "] (" + string.Join(",", t.Skip(1).Select(c => "[" + c + "] TEXT")) + ")");
            }
            // Item classes 1 and 2 and motive 1 are seeded for every test, matching the codes the
            // tests' items and customers use.
            Exec(cn, "INSERT INTO [ItemClass1] VALUES ('1','技術','1'),('2','店販','2')");
            Exec(cn, "INSERT INTO [Motive] VALUES ('1','紹介','1')");
            // The caller owns the open connection and disposes it once seeding is done.
            return cn;
        }

        public static void Exec(SqliteConnection cn, string sql, params object[] values)
        {
            using (var cmd = cn.CreateCommand())
            {
                cmd.CommandText = sql;
                foreach (var v in values)
                {
                    // The parameters are unnamed and bind to the ? markers by position, so values
                    // must follow the order of the markers in the statement.
                    cmd.Parameters.Add(new SqliteParameter { Value = v });
                }
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// 伝票1枚（明細1行、外税）。Tax に "(" があれば内税の伝票
        /// </summary>
        public static void Slip(SqliteConnection cn, string index, string date, string tks, string staff, string item, string class1, string zeiKubun, string kingaku, string tax)
        {
            // Index and Code both take index, and MinTotal and Total both take kingaku. Genkin and
            // UriClass are fixed at 1, and the discounts at 0.
            Exec(cn, "INSERT INTO [Uri_Main] ([Index],[Code],[Date],[TksCode],[SectionCode],[StaffCode],[HelpStaff],[Genkin],[UriClass],[Tax],[MinTotal],[Nebiki1],[Nebiki2],[Total]) VALUES (?,?,?,?,'',?,'','1','1',?,?,'0','0',?)",
                index, index, date, tks, staff, tax, kingaku, kingaku);
            // The single detail row gets Index index-1 and RefIndex index, which ties it to its
            // slip; slip 2, for example, gets detail 2-1. Tanka and Kingaku both take kingaku,
            // with Unit 1.
            Exec(cn, "INSERT INTO [Uri_Sub] ([Index],[RefIndex],[ItemCode],[ItemName],[ItemClass1Code],[ItemClass2Code],[Flag],[ZeiKubun],[PKubun],[P],[WariMode],[WariPar],[Unit],[Tanka],[Kingaku]) VALUES (?,?,?,?,?,'','1',?,'0','','0','0','1',?,?)",
                index + "-1", index, item, item, class1, zeiKubun, kingaku, kingaku);
        }

        /// <summary>
        /// 開いている画面のうち型 T の見えているもの
        /// </summary>
        public static T Open<T>() where T : Form
        {
            // LastOrDefault picks the most recently opened visible form of that type, or null,
            // which Presser steps read as "not shown yet".
            return Application.OpenForms.OfType<T>().LastOrDefault(f => f.Visible);
        }

        public static T Find<T>(Control parent, string name) where T : Control
        {
            // The search covers all nested controls, and First throws when no control has the
            // name.
            return (T)parent.Controls.Find(name, true).First();
        }

        /// <summary>
        /// ボタンを押す（Timer の中から押すときは Tick が終わってから）
        /// </summary>
        public static void Click(Button b)
        {
            // Posting the click returns at once. Called directly from a Tick handler, a click that
            // opens a modal window would block that handler until the window closed.
            b.BeginInvoke(new Action(b.PerformClick));
        }

        /// <summary>
        /// 条件を満たすまで（最大 sec 秒）メッセージを回す
        /// </summary>
        public static bool Pump(Func<bool> done, int sec = 30)
        {
            // The condition is checked before the deadline, so a condition that is already true
            // returns true at once. Otherwise the loop pumps messages every 10 ms and returns
            // false once sec seconds have passed.
            DateTime limit = DateTime.Now.AddSeconds(sec);
            while (!done())
            {
                if (DateTime.Now > limit)
                {
                    return false;
                }
                Application.DoEvents();
                System.Threading.Thread.Sleep(10);
            }
            return true;
        }
    }

    /// <summary>
    /// モーダル画面が出たら順に操作する（操作が true を返したら次へ）
    /// </summary>
    class Presser : IDisposable
    {
        /// <summary>
        /// The head of the queue is the step currently being waited for.
        /// </summary>
        readonly Queue<Func<bool>> steps;
        /// <summary>
        /// A Windows Forms timer ticks on the UI thread, so its steps run inside Pump's DoEvents
        /// and inside any modal dialog's message loop.
        /// </summary>
        readonly Timer tm = new Timer { Interval = 100 };

        public Presser(params Func<bool>[] s)
        {
            steps = new Queue<Func<bool>>(s);
            tm.Tick += (o, e) =>
            {
                // A step that returns false stays at the head and is tried again 100 ms later, so
                // no later step runs before it succeeds.
                if (steps.Count > 0 && steps.Peek()())
                {
                    steps.Dequeue();
                }
            };
            tm.Start();
        }

        public bool Done
        {
            // True once every step has returned true. An empty step list is done at once.
            get { return steps.Count == 0; }
        }

        /// <summary>
        /// sxMsgBox の name のボタンを押す（msg にはその表示文を残す）
        /// </summary>
        public static Func<bool> Box(string name, List<string> msg = null)
        {
            return () =>
            {
                var f = TestUtil.Open<_900VB6LIKEMODULES.wndSxMsgBox>();
                if (f == null)
                {
                    return false;
                }
                if (msg != null)
                {
                    // Only labels whose names start with Lbl are read, and their texts are joined
                    // with line feeds in control order.
                    msg.Add(string.Join("\n", f.Controls.OfType<Label>().Where(l => l.Name.StartsWith("Lbl")).Select(l => l.Text)));
                }
                TestUtil.Click(TestUtil.Find<Button>(f, name));
                return true;
            };
        }

        public void Dispose()
        {
            // Stopping the timer keeps leftover steps from acting on a later test's windows.
            tm.Stop();
            tm.Dispose();
        }
    }
}
