/*
 * Holds the serial-port settings for a CTI device and the self-update start-up of the FENRINOR
 * program. A caller picks a machine label from CTI_MachineList, gets its port settings from
 * CTIMACHINEInitSettingGet (via CTI_GetNo), and passes them to CTIMACHINEOpen, which maps the
 * Japanese labels onto SerialPort enums and opens the port. ctiprocessStartUp handles updates: if
 * a new executable exists, it asks the running instance to quit over IPC, waits for that process
 * to end, swaps the files and restarts it. It then registers the program for auto-start under the
 * current user's Run key.
 */
using System;
using System.Text;
using System.Windows.Forms;

namespace _570_CTIMODULES
{
    public class _570_CTI
    {

        //会社名とプログラムネームは同じでいいでしょう
        public static string CTIPROGNAME = "FENRINOR";
        public static string CTIPROGFILENAME = "FENRINOR.exe";
        //バージョンで　start　とdownload　を分けます
        //ダウンロード版がアップされたときに本体は起動し、ダウンロード版を見つけたら置き換えて起動しなおす
        public static string CTIPROGEXENAME = "FENRINORDownLoad.exe";
        /// <summary>
        /// Safe to read here because static fields are initialised before any instance is built, so
        /// this is always the first list entry.
        /// </summary>
        public string CTI_DeFaultMachineName = CTI_MachineList[0];
        /// <summary>
        /// Order matters: CTI_GetNo returns an entry's position plus one, and only position 1 gets
        /// its own settings in CTIMACHINEInitSettingGet.
        /// </summary>
        public static string[] CTI_MachineList = { "NIKKO アロハ(USB,ND3,ND4,PC1)","その他" };



        //ボーレート
        public static string[] CTI_BaudLateList = { "110", "300", "600", "1200","2400","9600", "14400", "19200", "28800","38400","56000", "128000", "256000" };

        //パリティビット
        public static string[] CTI_PrityBitList = { "偶数", "マーク", "なし", "奇数", "スペース" };

        //データビット
        public static string[] CTI_DataBitList = { "4", "5", "6", "7", "8" };

        //ストップビット
        public static string[] CTI_StopBitList = { "1", "1.5", "2", "なし" };

        //ハンドシェーク RequestToSend
        public static string[] CTI_HandShakeList = { "XOn/Xoff", "RTS/CTS", "RTS/CTS-Xon/XOff", "なし" };


        /// <summary>
        /// Every field except No holds the display label as text, matching the lists above;
        /// CTIMACHINEOpen converts parity, stop bit and handshake labels, while the caller must
        /// turn BaudRate and DataBit into ints.
        /// </summary>
        public struct CTIMACHINESETTINGTYPE
        {
            public string NameStr;	    //商標
            public int No;              //番号
            public string BaudRate;	    //ボーレート	
            public string ParityBit;	//パリティチェック
            public string DataBit;	    //データビット
            public string StopBit;	    //ストップビット
            public string HandShake;	//フロー制御


        }

        /// <summary>
        /// Fills in the "その他" defaults (No 99), then overwrites them only when the label maps to No
        /// 1. For example, CTI_MachineList[0] gives No 1 with that name, while any other label
        /// keeps No 99 and the name "その他".
        /// </summary>
        public CTIMACHINESETTINGTYPE CTIMACHINEInitSettingGet(string str)
        {
            CTIMACHINESETTINGTYPE tcsdt;

            tcsdt = new CTIMACHINESETTINGTYPE();
            tcsdt.NameStr = "その他";
            tcsdt.No =99;
            tcsdt.BaudRate	= "9600";
            tcsdt.ParityBit = "偶数";
            tcsdt.DataBit	= "7";
            tcsdt.StopBit = "1";
            tcsdt.HandShake = "RTS/CTS";
            
            // A null str throws here, because CTI_GetNo calls Equals on it.
            int No = CTI_GetNo(str);
            if (No == 1)
            { 
                tcsdt.NameStr = CTI_DeFaultMachineName;
                tcsdt.No = 1;
                tcsdt.BaudRate	    = "9600";	
                tcsdt.ParityBit	    = "偶数";
                tcsdt.DataBit	    = "7";
                tcsdt.StopBit	    = "1";
                tcsdt.HandShake		= "RTS/CTS";
            }

            return tcsdt;
        }


        /// <summary>
        /// Returns the 1-based position of str in CTI_MachineList, or 99 when nothing matches.
        /// "その他" is checked first, so it yields 99 rather than its position 2.
        /// </summary>
        public  int CTI_GetNo(string  str)
        {
            int rtn=99;
            if (!str.Equals("その他"))
            {
                int i = 1;
                foreach (string tmp in CTI_MachineList)
                {
                    if (tmp.Equals(str))
                    {
                        rtn = i;
                        break;
                    }
                    i++;
                }
            }

            return rtn;
        }


        public bool CTIMACHINEOpen(System.IO.Ports.SerialPort rsObj,int portNumber, int baudrate, string parityBit, int dataBit,
            string stopBit,string handShake)
        {
            bool rtn = true;

            try
            {
                // portNumber 3 gives "COM3".
                rsObj.PortName = "COM" + portNumber.ToString();
                rsObj.BaudRate = baudrate;

                // Labels that are not recognised fall back to Even here, One for stop bits and
                // RequestToSend for handshake, so a wrong label does not stop the port from
                // opening.
                switch (parityBit)
                {
                    case "偶数":
                        rsObj.Parity = System.IO.Ports.Parity.Even;
                        break;
                    case "マーク":
                        rsObj.Parity = System.IO.Ports.Parity.Mark;
                        break;
                    case "なし":
                        rsObj.Parity = System.IO.Ports.Parity.None;
                        break;
                    case "奇数":
                        rsObj.Parity = System.IO.Ports.Parity.Odd;
                        break;
                    case "スペース":
                        rsObj.Parity = System.IO.Ports.Parity.Space;
                        break;
                    default:
                        rsObj.Parity = System.IO.Ports.Parity.Even;
                        break;
                }

                rsObj.DataBits = dataBit;

                switch (stopBit)
                {
                    case "1":
                        rsObj.StopBits = System.IO.Ports.StopBits.One;
                        break;
                    case "1.5":
                        rsObj.StopBits = System.IO.Ports.StopBits.OnePointFive;
                        break;
                    case "2":
                        rsObj.StopBits = System.IO.Ports.StopBits.Two;
                        break;
                    case "なし":
                        rsObj.StopBits = System.IO.Ports.StopBits.None;
                        break;
                    default:
                        rsObj.StopBits = System.IO.Ports.StopBits.One;
                        break;
                }

                switch (handShake)
                {
                    case "XOn/Xoff":
                        rsObj.Handshake = System.IO.Ports.Handshake.XOnXOff;
                        break;
                    case "RTS/CTS":
                        rsObj.Handshake = System.IO.Ports.Handshake.RequestToSend;
                        break;
                    case "RTS/CTS-Xon/XOff":
                        rsObj.Handshake = System.IO.Ports.Handshake.RequestToSendXOnXOff;
                        break;
                    case "なし":
                        rsObj.Handshake = System.IO.Ports.Handshake.None;
                        break;
                    default:
                        rsObj.Handshake = System.IO.Ports.Handshake.RequestToSend;
                        break;
                }

                // Code page 20127 is US-ASCII, so characters outside ASCII are not sent as typed.
                rsObj.Encoding = System.Text.Encoding.GetEncoding(20127);
                // Failures from Open and from the property setters above both end up as a false
                // result; the exception itself is thrown away.
                try
                {
                    rsObj.Open();
                }
                catch (System.Exception)
                {
                    rtn = false;
                }

            }
            catch (System.Exception)
            {
                rtn = false;
            }
            return rtn;
        }

        /// <summary>
        /// Returns false instead of throwing when Close fails.
        /// </summary>
        public bool CTIMACHINEClose(System.IO.Ports.SerialPort rsObj)
        {
            bool rtn = true;
            try
            {
                rsObj.Close();
            }
            catch (System.Exception )
            {
                rtn = false;
            }
            return rtn;
        }

        //プロセス有無チェック
        public bool processChk()
        {
            // The check is by ProcessName, which has no ".exe", so it matches CTIPROGNAME or the
            // same name with the ".vshost" suffix.
            bool rtn = false; 

            foreach (System.Diagnostics.Process tmp in System.Diagnostics.Process.GetProcesses())
            {
                if (tmp.ProcessName.Equals(CTIPROGNAME) || tmp.ProcessName.Equals(CTIPROGNAME + ".vshost"))
                {
                    rtn = true;
                    break;
                }
            }

            return rtn;
        }


        //自動起動登録
        public void _putiniAutoRun(string path)
        {
            // Writing the same value name again replaces the entry, so repeated calls leave a
            // single Run entry. If the key cannot be opened, reg is null and the exception is
            // caught silently.
            try
            {
                Microsoft.Win32.RegistryKey reg =
                    Microsoft.Win32.Registry.CurrentUser.OpenSubKey(
                                              @"Software\Microsoft\Windows\CurrentVersion\Run",
                                              true);
                //キーと値を追加する
                reg.SetValue(CTIPROGNAME, path);

                //閉じる
                reg.Close();
            }
            catch (System.Exception)
            { }
           
        }

        //ダウンロードした最新プログラム起動用
        public void ctiprocessStartUp(string startupProcess, string downloadProcess, string newProcess)
        {
            //新しいファイルがあったら、（ダウンロード後なら、ありませんので、処理なし）
            if (lenDir(newProcess))
            {
                //起動中のプロセスに終了を通知して、ファイルの置き換えをしよう。 
                //プロセス間通信で通知する。

                System.Runtime.Remoting.Channels.Ipc.IpcClientChannel rs;
                // Activator.GetObject only builds a proxy, so an instance that isn't running is
                // first noticed at the DataTrance call. That error, or a second RegisterChannel of
                // the same channel, is swallowed here.
                _571_CTI_NOTICE_IPC obj;
                try
                {
                    rs = new  System.Runtime.Remoting.Channels.Ipc.IpcClientChannel();
                    System.Runtime.Remoting.Channels.ChannelServices.RegisterChannel(rs, true);
                    obj = (_571_CTI_NOTICE_IPC)Activator.GetObject(typeof(_571_CTI_NOTICE_IPC),"ipc://NJCCTICHANNEL1/CTIMESSAGE1");
                    obj.DataTrance(1, "");
                }
                catch (System.Exception)
                { }

               


                // Waits up to 101 sleeps of 10 ms (about one second plus the time to list
                // processes). DoEvents keeps the UI responsive during the wait.
                int u = 0;
                while(processChk())
                {
                    sleep(10);
                    Application.DoEvents();
                    u++;
                    if (u > 100)
                    { break; }
                }

                //プロセスがなくなったら
                if (!processChk())
                {
                    //現行のプロセスファイルを削除して、
                    killFile(startupProcess);
                    //ダウンロードしたファイルをコピーして、
                    if (fileCopy(newProcess, startupProcess))
                    {
                        //ダウンロードファイルを削除して、
                        killFile(newProcess);
                    }
                    //最新のプロセスを起動する。
                    if (lenDir(startupProcess))
                    {
                        // Runs only if the copy left a file in place. If the copy failed after the
                        // old file was deleted, nothing is started, but the downloaded file is
                        // kept.
                        System.Diagnostics.Process.Start(startupProcess);
                    }
                }
            }

            //ダウンロード用の起動の起動だった場合は、起動する
            if (lenDir(downloadProcess))
            {
                 // This check is separate from the update branch above, so the download executable
                 // is started whenever it exists.
                 System.Diagnostics.Process.Start(downloadProcess);
            }
            //自動起動のレジストリがなかったら2重起動になるので、自動起動登録しておく
            if (lenDir(startupProcess))
            {
                // Registers auto-start on every call while the main executable exists; the value
                // is overwritten, not added again.
                _putiniAutoRun(startupProcess);
            }
        }


        //ファイル有無
        private bool lenDir(string path)
        {
            // Any exception gives false, as do null or empty paths, so callers treat "unknown" as
            // "missing".
            bool rtn = false;
            try
            {
                rtn = System.IO.File.Exists(path);
            }
            catch (System.Exception)
            { }
            return rtn;
        }

        /// <summary>
        /// ファイルを削除する
        /// </summary>
        /// <param name="path">削除するファイルのパス</param>
        /// <returns></returns>
        private bool killFile(string path)
        {
            // Returns true only when the file existed and Delete did not throw; a missing file
            // gives false.
            bool rtn = lenDir(path);
            //ファイルが存在していたら、
            if (rtn)
            {
                try
                {    
                    //ファイルを削除
                    System.IO.File.Delete(path);

                }
                catch (System.Exception)
                {
                    rtn = false;
                }
            }
            

            //成否を返す
            return rtn;
        }

        //cpu待機
        private void sleep(int n)
        {
            try { System.Threading.Thread.Sleep(n); }
            catch (System.Exception)
            { }
        }

        //ファイルコピー
        public bool fileCopy(string path1,string path2)
        {
            // File.Copy is called without overwrite, so the copy fails and returns false if path2
            // already exists. That is why ctiprocessStartUp deletes the old executable first.
            bool rtn = false;
            try
            {
                System.IO.File.Copy(path1, path2);
                rtn = true;

            }
            catch (System.Exception)
            {
                rtn = false;
            }
            return rtn;
        }
    }
}
