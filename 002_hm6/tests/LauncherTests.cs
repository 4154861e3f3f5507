/*
 * End-to-end test of the resident main window under Mono. It runs hm6.exe from a throwaway copy of
 * the test output folder, checks that hm6 launches the small executable placed beside it, then
 * drives the window through a registered window message. Send posts the text byte by byte, and
 * Wait polls a condition with a deadline. Two runs are made: the first must end on 999:, and the
 * second must open the update window on 800:.
 */
using System;
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using Xunit;

namespace hm6.Tests
{
    /// <summary>
    /// 常駐（wndMain）：SYREBEX を起動し、"_SEND_HM6" の 800:（最新版の確認）と 999:（終了）を受ける
    /// </summary>
    public class LauncherTests
    {
        [DllImport("user32.dll", CharSet = CharSet.Auto)]
        static extern IntPtr FindWindow(string lpClassName, string lpWindowName);

        [DllImport("user32.dll", CharSet = CharSet.Auto)]
        static extern IntPtr PostMessage(IntPtr hwd, IntPtr msg, int wpara, int lpara);

        [DllImport("user32.dll", CharSet = CharSet.Auto)]
        static extern IntPtr RegisterWindowMessage(String msgId);

        /// <summary>
        /// SYREBEX と同じ送り方：3 で始め、1バイトずつ 4、5 で確定
        /// </summary>
        static void Send(string s)
        {
            IntPtr h = FindWindow(null, _000_hm6.WNDMAINTXT());
            // RegisterWindowMessage gives the same id in every process for the same string, so
            // posting with it reaches the handler keyed to "_SEND_HM6".
            IntPtr id = RegisterWindowMessage("_SEND_HM6");
            Assert.NotEqual(IntPtr.Zero, h);
            PostMessage(h, id, 3, 0);
            // Each code page 932 byte goes out as one message in lParam: "999:" is four bytes, so
            // six messages are posted in all.
            foreach (byte b in Encoding.GetEncoding(932).GetBytes(s))
            {
                PostMessage(h, id, 4, b);
            }
            PostMessage(h, id, 5, 0);
        }

        static bool Wait(Func<bool> done, int sec)
        {
            // Polls every 100 ms. With sec = 30 it gives up after about 300 checks and returns
            // false, which the calling assert reports under its message.
            for (DateTime limit = DateTime.Now.AddSeconds(sec); !done(); Thread.Sleep(100))
            {
                if (DateTime.Now > limit) return false;
            }
            return true;
        }

        [Fact]
        public void LauncherStartsSyrebexAndTakesMessages()
        {
            string dir = Path.Combine(Path.GetTempPath(), "hm6launch_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            // The whole build output is copied so that hm6.exe, its libraries and the executable
            // built below share one folder that can be deleted afterwards.
            foreach (string f in Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory))
            {
                File.Copy(f, Path.Combine(dir, Path.GetFileName(f)));
            }
            // SYREBEX の代わり：起動されたら started.txt を書くだけ
            var cp = new CompilerParameters { GenerateExecutable = true, OutputAssembly = Path.Combine(dir, "SYREBEX.exe") };
            // CodeDom builds a one-line program that only writes started.txt into its own folder,
            // which gives the first run a file to wait for as proof of the launch.
            var r = CodeDomProvider.CreateProvider("CSharp").CompileAssemblyFromSource(cp,
                "class P { static void Main() { System.IO.File.WriteAllText(System.AppDomain.CurrentDomain.BaseDirectory + \"started.txt\", \"1\"); } }");
            Assert.False(r.Errors.HasErrors);
            var v6 = new _900VB6LIKEMODULES._900_VB6Modules();
            // An empty update URL leaves the 800: check with no server, which the second run
            // expects to end in the up-to-date window.
            v6._putini(@"SOFTWARE\MITEBEX\UPDATE", "URL", "");
            v6._putini(_000_hm6.REGKEYBASE + @"\UPDATE", "NEXTSTART", "0");
            // 起動時の自動確認（wndAutoUpDate の Shown の DoEvents）の最中に 999: を受けると、Mono では
            // 終了の知らせがその中で消えて hm6 が終わらない。SYREBEX はそんなに早く終わらないので、ここでは確認しない
            v6._putini(_000_hm6.REGKEYBASE + @"\UPDATE", "AUTO", "0");

            try
            {
                // 1回目：SYREBEX を起動し、999:（常駐の終了）で終わる
                using (var pr = Start(dir))
                {
                    try
                    {
                        Assert.True(Wait(() => File.Exists(Path.Combine(dir, "started.txt")), 60), "SYREBEX");
                        Assert.True(Wait(() => FindWindow(null, _000_hm6.WNDMAINTXT()) != IntPtr.Zero, 30), "wndMain");
                        Send("999:");
                        // 999: must end the process by itself within 30 s; the finally block kills
                        // it anyway, so a hang does not outlive the test.
                        Assert.True(pr.WaitForExit(30000), "999:");
                    }
                    finally
                    {
                        if (!pr.HasExited) pr.Kill();
                    }
                }

                // 2回目：800:（最新版の確認。サーバー未設定なので「最新の状態です」の画面）
                using (var pr = Start(dir))
                {
                    try
                    {
                        Assert.True(Wait(() => FindWindow(null, _000_hm6.WNDMAINTXT()) != IntPtr.Zero, 60), "wndMain");
                        Send("800:");
                        Assert.True(Wait(() => FindWindow(null, "最新版の更新") != IntPtr.Zero, 30), "800:");
                    }
                    finally
                    {
                        // 800: leaves hm6 running, so this run is always killed.
                        pr.Kill();
                    }
                }
            }
            finally
            {
                Directory.Delete(dir, true);
            }
        }

        static Process Start(string dir)
        {
            // Runs hm6.exe through the mono runtime; MONO_IOMAP=all has Mono ignore letter case
            // and backslash differences in file paths.
            var psi = new ProcessStartInfo("mono", "\"" + Path.Combine(dir, "hm6.exe") + "\"") { WorkingDirectory = dir, UseShellExecute = false };
            psi.EnvironmentVariables["MONO_IOMAP"] = "all";
            return Process.Start(psi);
        }
    }
}
