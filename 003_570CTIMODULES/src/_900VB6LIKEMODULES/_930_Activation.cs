/*
 * Keeps track of update settings for one application and checks a server for a newer build.
 * Settings are read and written through _getini and _putini, under regkeybase plus "\UPDATE" for
 * each application and under one shared key for the server base URL. Update applies the AUTO
 * setting and then leaves the prompt to the caller's show callback. UpdateNextStart sets the
 * NEXTSTART flag, and UpdateStart reads it, resets it and starts the update program.
 * UpdateComplete stamps LASTCHECK. VersionCheck and DownloadUrl_Upg build addresses by appending
 * names straight onto the stored URL.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;

namespace _900VB6LIKEMODULES
{
    /// <summary>
    /// 最新版の確認と更新プログラムの起動
    /// 更新サーバーのアドレスは HKEY_CURRENT_USER\SOFTWARE\MITEBEX\UPDATE の URL（末尾は/、空なら確認しない）
    /// アプリごとの設定は HKEY_CURRENT_USER\（regkeybase）\UPDATE
    ///   AUTO      起動時の自動確認（0:しない）
    ///   NEXTSTART 1:次回起動時に更新プログラムを起動する
    ///   LASTCHECK 最後に確認した日時
    /// 更新サーバーには（アプリ名）.txt に最新のビルド番号、（製品名）upg.zip に更新プログラムを置く
    /// </summary>
    public class _930_Activation
    {
        /// <summary>
        /// Appended to the caller's key, so "SOFTWARE\App" becomes "SOFTWARE\App\UPDATE".
        /// </summary>
        private const string UPDATEKEY = "\\UPDATE";
        private const string SERVERKEY = "SOFTWARE\\MITEBEX\\UPDATE";

        /// <summary>
        /// Used only by VersionCheck and DownloadUrl_Upg; the other methods take a v6 parameter
        /// that hides this field.
        /// </summary>
        private _900_VB6Modules v6 = new _900_VB6Modules();

        //==============================================================================
        // 関数 Update
        //
        // 引数  レジストリキー、確認画面を出す処理、msg（true:手動の確認、結果を知らせる）、v6
        // 戻値　なし（起動時の確認は AUTO=0 のときしない）
        //==============================================================================
        public void Update(string regkeybase, Action<bool> show, bool msg, _900_VB6Modules v6)
        {
            // A manual check (msg true) always reaches show. An automatic check is skipped only
            // when AUTO is exactly "0", and any other stored value lets it go ahead.
            if (msg == false)
            {
                if (v6._getini(regkeybase + UPDATEKEY, "AUTO").Equals("0"))
                {
                    return;
                }
            }
            // msg is passed on so the callback can tell a manual check, whose result it should
            // report, from an automatic one.
            show(msg);
        }

        //==============================================================================
        // 関数 UpdateStart
        //
        // 引数  レジストリキー、更新プログラム、nextStart（true:次回起動の指定があるときだけ）、v6
        // 戻値　なし
        //==============================================================================
        public void UpdateStart(string regkeybase, string exe, bool nextStart, _900_VB6Modules v6)
        {
            // With nextStart true, the launch happens only when NEXTSTART is "1". With nextStart
            // false, the flag is not checked.
            if (nextStart == true)
            {
                if (v6._getini(regkeybase + UPDATEKEY, "NEXTSTART").Equals("1") == false)
                {
                    return;
                }
            }
            // The flag is cleared before the launch, so a pending request is used up once even if
            // the start then fails.
            v6._putini(regkeybase + UPDATEKEY, "NEXTSTART", "0");
            if (v6.lenDir(exe))
            {
                try
                {
                    // Backslashes are turned into the platform separator, and errors from starting
                    // the process are swallowed, so the caller is never told whether the launch
                    // failed.
                    Process.Start(exe.Replace('\\', Path.DirectorySeparatorChar));
                }
                catch (Exception)
                {
                }
            }
        }

        //==============================================================================
        // 関数 UpdateNextStart
        //
        // 引数  レジストリキー、v6
        // 戻値　なし（次回起動時に更新プログラムを起動する）
        //==============================================================================
        public void UpdateNextStart(string regkeybase, _900_VB6Modules v6)
        {
            // Read and cleared by UpdateStart when it is called with nextStart true.
            v6._putini(regkeybase + UPDATEKEY, "NEXTSTART", "1");
        }

        //==============================================================================
        // 関数 UpdateComplete
        //
        // 引数  レジストリキー、v6
        // 戻値　なし（確認した日時を記録する）
        //==============================================================================
        public void UpdateComplete(string regkeybase, _900_VB6Modules v6)
        {
            v6._putini(regkeybase + UPDATEKEY, "LASTCHECK", v6.timeNow());
        }

        //==============================================================================
        // 関数 VersionCheck
        //
        // 引数  アプリ名、今のビルド番号（下3桁）
        // 戻値　true : サーバーに新しいビルドがある
        //==============================================================================
        public bool VersionCheck(string app, string build)
        {
            bool b = false;
            // With no URL configured there is no network call, and the result is false.
            string url = v6._getini(SERVERKEY, "URL");
            if (url.Length == 0)
            {
                return b;
            }
            try
            {
                using (WebClient wc = new WebClient())
                {
                    // The name is appended directly, so the stored URL needs its trailing "/": a
                    // base ending in "upd/" with app "Foo" fetches "upd/Foo.txt".
                    string s = wc.DownloadString(new Uri(url + app + ".txt")).Trim();
                    int server, now;
                    // Both values must parse as integers. A server value of "125" against a build
                    // of "124" gives true, and a value that doesn't parse, or any download or URI
                    // exception, leaves false.
                    if (int.TryParse(s, out server) && int.TryParse(build, out now))
                    {
                        b = server > now;
                    }
                }
            }
            catch (Exception)
            {
            }
            return b;
        }

        //==============================================================================
        // 関数 DownloadUrl_Upg
        //
        // 引数  アプリ名、製品名
        // 戻値　更新プログラム（ZIP）のアドレス
        //==============================================================================
        public Uri DownloadUrl_Upg(string app, string product)
        {
            // Nothing checks for an empty URL here: with no base, "Fooupg.zip" is not an absolute
            // URI, and the Uri constructor throws UriFormatException.
            return new Uri(v6._getini(SERVERKEY, "URL") + product + "upg.zip");
        }
    }
}
