using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using Xunit;

namespace hm6.Tests
{
    /// <summary>
    /// 最新版の確認とダウンロード（wndAutoUpDate、_930_Activation）、更新プログラム upd
    /// </summary>
    public class UpdateTests
    {
        /// <summary>
        /// Key whose NEXTSTART value the check sets to 1 after a successful download.
        /// </summary>
        const string UPDATEKEY = _000_hm6.REGKEYBASE + @"\UPDATE";

        readonly _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();

        /// <summary>
        /// 更新サーバー（127.0.0.1）：hm6.txt に build、salon6upg.zip に zip を返す
        /// </summary>
        static HttpListener Server(string build, byte[] zip, out string url)
        {
            var l = new HttpListener();
            // The port is random in 20000 to 39999, since the upper bound of Next is exclusive.
            int port = new Random().Next(20000, 40000);
            url = "http://127.0.0.1:" + port + "/";
            l.Prefixes.Add(url);
            l.Start();
            // Requests are served on a background thread so the test thread stays free to pump
            // messages. Disposing the listener makes GetContext throw, which ends the loop through
            // the empty catch.
            new Thread(() =>
            {
                try
                {
                    while (l.IsListening)
                    {
                        var c = l.GetContext();
                        // A path ending in hm6.txt gets the build text, and every other path gets
                        // the zip bytes.
                        byte[] b = c.Request.Url.AbsolutePath.EndsWith("hm6.txt") ? Encoding.ASCII.GetBytes(build) : zip;
                        c.Response.ContentLength64 = b.Length;
                        c.Response.OutputStream.Write(b, 0, b.Length);
                        c.Response.Close();
                    }
                }
                catch (Exception) { }
            }) { IsBackground = true }.Start();
            return l;
        }

        static byte[] Zip(string name, string text)
        {
            using (var ms = new MemoryStream())
            {
                // leaveOpen true keeps the stream usable after the archive is disposed. Disposing
                // the archive first writes the zip's directory, so ToArray returns a complete
                // file.
                using (var za = new ZipArchive(ms, ZipArchiveMode.Create, true))
                using (var w = new StreamWriter(za.CreateEntry(name).Open()))
                {
                    w.Write(text);
                }
                return ms.ToArray();
            }
        }

        // 手動の確認（800:）：新しい build があればダウンロードして解凍し、次回起動の指定をする。
        // 解凍できない zip は失敗、同じ build は「最新」
        [Theory]
        [InlineData("999", true, "最新版をダウンロードしました。")]
        [InlineData("999", false, "ダウンロードに失敗しました。")]
        [InlineData("206", true, "最新版は提供されていません")]
        public void UpdateCheckDownloadsNewerBuild(string build, bool goodZip, string expected)
        {
            string url;
            // The bad zip is plain text, so extraction fails and the failure message is expected.
            byte[] zip = goodZip ? Zip("salon6upg.exe", "UPG") : Encoding.ASCII.GetBytes("not a zip");
            string upg = Path.Combine(Path.GetTempPath(), "salon6upg", "salon6upg.exe");
            // The temp folder is deleted first, so File.Exists below only finds a file from this
            // run.
            v6.kill(Path.Combine(Path.GetTempPath(), "salon6upg"));
            // NEXTSTART starts at 0 so the final check shows whether this run set it.
            v6._putini(UPDATEKEY, "NEXTSTART", "0");
            using (var l = Server(build, zip, out url))
            {
                v6._putini(@"SOFTWARE\MITEBEX\UPDATE", "URL", url);
                var msg = new List<string>();
                // The download message is answered with Button2 and the other two messages with
                // Button1.
                using (var p = new Presser(Presser.Box(expected.StartsWith("最新版をダ") ? "Button2" : "Button1", msg)))
                {
                    wndAutoUpDate f = null;
                    // The window is created inside the callback and captured in f, so Pump can
                    // wait for it to be disposed.
                    new _900VB6LIKEMODULES._930_Activation().Update(_000_hm6.REGKEYBASE, m => { f = new wndAutoUpDate(m); f.Show(); }, true, v6);
                    Assert.True(TestUtil.Pump(() => p.Done && f.IsDisposed));
                }
                Assert.StartsWith(expected, msg.Single());
            }
            // Only a successful download leaves the extracted exe and NEXTSTART 1; the failure and
            // up-to-date cases leave neither.
            Assert.Equal(expected.StartsWith("最新版をダ"), File.Exists(upg));
            Assert.Equal(expected.StartsWith("最新版をダ") ? "1" : "0", v6._getini(UPDATEKEY, "NEXTSTART"));
        }

        // upd：upd\ の新しい exe を、インストール先のフォルダにコピーする（古い exe は上書き）
        [Fact]
        public void UpdCopiesIntoInstallFolders()
        {
            string dir = Path.Combine(Path.GetTempPath(), "updtest_" + Guid.NewGuid().ToString("N"));
            string bin = Path.Combine(dir, "bin");
            string work = Path.Combine(dir, "work");
            Directory.CreateDirectory(Path.Combine(bin, "upd"));
            // upd.exe and the libraries it loads are copied from the test output folder, so it
            // runs from bin.
            foreach (string f in new[] { "upd.exe", "_900VB6LIKEMODULES.dll", "System.Resources.Extensions.dll", "System.Memory.dll", "System.Buffers.dll", "System.Runtime.CompilerServices.Unsafe.dll", "System.Numerics.Vectors.dll" })
            {
                File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), Path.Combine(bin, f));
            }
            // The new exe sits in bin/upd with the content NEW, and the test passes once the
            // installed copy reads NEW.
            File.WriteAllText(Path.Combine(bin, "upd", "SYREBEX.exe"), "NEW");
            // C:\MITEBEX\HM6：MONO_IOMAP では、フォルダの確認はその名前のフォルダ、コピー先は C:/MITEBEX/HM6/
            Directory.CreateDirectory(Path.Combine(work, "C:", "MITEBEX", "HM6"));
            Process.Start("mkdir", "\"" + work + "/C:\\MITEBEX\\HM6\"").WaitForExit(); //\ を含む名前（MONO_IOMAP では作れない）
            // The old file goes into the nested folders, which the comment above names as the copy
            // destination under MONO_IOMAP.
            string target = Path.Combine(work, "C:", "MITEBEX", "HM6", "SYREBEX.exe");
            File.WriteAllText(target, "OLD");

            // The working directory is work, so C: paths, which are not rooted on this platform,
            // resolve inside the temp tree.
            var psi = new ProcessStartInfo("mono", "\"" + Path.Combine(bin, "upd.exe") + "\"") { WorkingDirectory = work, UseShellExecute = false };
            psi.EnvironmentVariables["MONO_IOMAP"] = "all";
            using (var pr = Process.Start(psi))
            {
                try
                {
                    // Waits up to 60 seconds for the copy. The Kill in finally ends upd whether or
                    // not it finished.
                    Assert.True(TestUtil.Pump(() => File.ReadAllText(target) == "NEW", 60));
                }
                finally
                {
                    pr.Kill();
                }
            }
        }
    }
}
