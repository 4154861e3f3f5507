/*
 * Holds the serial-port settings catalog for CTI devices and helpers for registering and checking
 * the CTI program. The static string lists supply choices whose exact texts CTIMACHINEOpen matches
 * in its switches to set Parity, StopBits and Handshake. CTI_GetNo turns a machine name into a
 * number, and CTIMACHINEInitSettingGet uses that number to pick a settings profile. The process
 * region checks for a running NJCCTI process and registers the executable beside this application
 * in the current user's Run key. Its file and sleep wrappers turn every exception into a false
 * result or ignore it.
 */
using System; 
using System.Text; 
using System.Diagnostics; // プロセス関係 
using System.Windows.Forms; // For Application 
using System.Threading;
using System.IO.Ports;
using Microsoft.Win32; // レジストリ 

namespace _570_CTIMODULES
{
    public class _570_CTI
    {
        /// <summary> 
        /// プロセス名、値、ファイル名 
        /// </summary> 
        public static string CTIPROGNAME = "NJCCTI";          // CTIプログラム名 exe以外 
        /// <summary>
        /// Joined to Application.StartupPath in ctiprocessStartUp to locate the executable.
        /// </summary>
        public static string CTIPROGFILENAME = "NJCCTI.exe"; // CTIプログラム名 

        // CTI装置の初期化データ管理 
        public string CTI_DeFaultMachineName = CTI_MachineList[0];  // デフォルトの名前は[0]番目 

        /// <summary>
        /// Order matters: CTI_GetNo numbers entries from 1, so the first entry maps to 1, while the
        /// second is the same text that CTI_GetNo turns into 99 before searching.
        /// </summary>
        public static string[] CTI_MachineList = { 
            "NIKKO アロハ(USB,ND3,ND4,PC1)",
            "その他"
        }; 

        /// <summary>
        /// Display strings only; CTIMACHINEOpen takes the baud rate as an int, so a chosen entry
        /// must be converted before the call.
        /// </summary>
        public static string[] CTI_BaudLateList = { 
            "110", 
            "300", 
            "600", 
            "1200", 
            "2400", 
            "9600", 
            "14400", 
            "19200", 
            "28800", 
            "38400", 
            "56000", 
            "128000", 
            "256000" 
        }; 

        /// <summary>
        /// Texts must match the case labels in CTIMACHINEOpen exactly; any other text falls back to
        /// Parity.Even there.
        /// </summary>
        public static string[] CTI_PrityBitList = { 
            "偶数", 
            "マーク", 
            "なし", 
            "奇数", 
            "スペース" 
        }; 

        /// <summary>
        /// Passed to CTIMACHINEOpen as an int and assigned directly to SerialPort.DataBits, with no
        /// switch or fallback.
        /// </summary>
        public static string[] CTI_DataBitList = { 
            "4", 
            "5", 
            "6", 
            "7", 
            "8" 
        }; 

        /// <summary>
        /// Must match the StopBits case labels in CTIMACHINEOpen; unmatched text becomes
        /// StopBits.One.
        /// </summary>
        public static string[] CTI_StopBitList = { 
            "1", 
            "1.5", 
            "2", 
            "なし" 
        }; 

        /// <summary>
        /// Must match the Handshake case labels in CTIMACHINEOpen; unmatched text becomes
        /// Handshake.RequestToSend.
        /// </summary>
        public static string[] CTI_HandShakeList = { 
            "XOn/Xoff", 
            "RTS/CTS", 
            "RTS/CTS-Xon/XOff", 
            "なし" 
        }; 

        /// <summary>
        /// ParityBit, StopBit and HandShake hold the list texts rather than enum values, so they
        /// can be passed straight to CTIMACHINEOpen's string parameters.
        /// </summary>
        public struct CTIMACHINESETTINGTYPE
        {
            public string NameStr;      // 機種名 
            /// <summary>
            /// 1 for the first listed machine, 99 for anything else, as returned by CTI_GetNo.
            /// </summary>
            public int No;              // 装置no 
            public string BaudRate;     // ボーレート 
            public string ParityBit;    // パリティビット 
            public string DataBit;      // データビット 
            public string StopBit;      // ストップビット 
            public string HandShake;    // ハンドシェイク 
        }; 

        /// <summary>
        /// Starts from the 99 profile (9600 baud, even parity, 7 data bits, 1 stop bit, RTS/CTS)
        /// and overrides it only when the name maps to 1. For machine 1 the serial values equal
        /// that profile; only NameStr and No change. Example: the first list entry yields No 1
        /// named CTI_DeFaultMachineName, while "その他" or an unknown name yields No 99.
        /// </summary>
        public CTIMACHINESETTINGTYPE CTIMACHINEInitSettingGet(string str)
        {
            CTIMACHINESETTINGTYPE retmStruct = new CTIMACHINESETTINGTYPE();

            retmStruct.NameStr = "その他";
            retmStruct.No = 99;
            retmStruct.BaudRate = "9600";
            retmStruct.ParityBit = "偶数";
            retmStruct.DataBit = "7";
            retmStruct.StopBit = "1";
            retmStruct.HandShake = "RTS/CTS";

            int itemno = CTI_GetNo(str);

            if (itemno == 1)  // アロハ特有の値を設置
            {
                retmStruct.NameStr = CTI_DeFaultMachineName;
                retmStruct.No = 1;
                retmStruct.BaudRate = "9600";
                retmStruct.ParityBit = "偶数";
                retmStruct.DataBit = "7";
                retmStruct.StopBit = "1";
                retmStruct.HandShake = "RTS/CTS";
            }

            return retmStruct;
        }

        /// <summary>
        /// Returns the 1-based position of str in CTI_MachineList, or 99 when str is "その他" or
        /// absent; a null str throws on Equals. Example: the first entry gives 1, and "その他" gives
        /// 99 because it is tested before the search.
        /// </summary>
        public int CTI_GetNo(string str)
        {
            int mNo = 99;

            if (!str.Equals("その他"))
            {
                int mcnt = 1;
                foreach (string b in CTI_MachineList)
                {
                    if (b.Equals(str))
                    {
                        mNo = mcnt;
                        break;
                    }
                    mcnt++;
                }
            }

            return mNo;
        }

        /// <summary>
        /// Configures and opens rsObj, returning false instead of throwing. A rejected setter value
        /// lands in the outer catch and an Open failure in the inner one; either way the exception
        /// is discarded and only false reaches the caller. Example: portNumber 3 gives PortName
        /// "COM3".
        /// </summary>
        public bool CTIMACHINEOpen(SerialPort rsObj, int portNumber, int baudrate, string parityBit, int dataBit, string stopBit, string handShake)
        { 
            bool retb = true; 

            try
            { 

                rsObj.PortName = "COM" + portNumber.ToString(); 

                rsObj.BaudRate = baudrate; 

                switch (parityBit)
                {
                    case "偶数": rsObj.Parity = Parity.Even; break;
                    case "マーク": rsObj.Parity = Parity.Mark; break;
                    case "なし": rsObj.Parity = Parity.None; break;
                    case "奇数": rsObj.Parity = Parity.Odd; break;
                    case "スペース": rsObj.Parity = Parity.Space; break;
                    default: rsObj.Parity = Parity.Even; break;
                }

                rsObj.DataBits = dataBit; 

                switch (stopBit)
                {
                    case "1": rsObj.StopBits = StopBits.One; break;
                    case "1.5": rsObj.StopBits = StopBits.OnePointFive; break;
                    case "2": rsObj.StopBits = StopBits.Two; break;
                    case "なし": rsObj.StopBits = StopBits.None; break;
                    default: rsObj.StopBits = StopBits.One; break;
                }

                switch (handShake)
                {
                    case "XOn/Xoff": rsObj.Handshake = Handshake.XOnXOff; break;
                    case "RTS/CTS": rsObj.Handshake = Handshake.RequestToSend; break;
                    case "RTS/CTS-Xon/XOff": rsObj.Handshake = Handshake.RequestToSendXOnXOff; break;
                    case "なし": rsObj.Handshake = Handshake.None; break;
                    default: rsObj.Handshake = Handshake.RequestToSend; break;
                }

                rsObj.Encoding = System.Text.Encoding.GetEncoding(20127); // us-ascii 

                try
                { 
                    rsObj.Open(); 
                } 
                catch (System.Exception) 
                { 
                    retb = false; 
                } 
            } 
            catch (System.Exception) 
            { 
                retb = false; 
            } 

            return retb; 
        }

        /// <summary>
        /// Returns false only when Close throws, discarding the exception.
        /// </summary>
        public bool CTIMACHINEClose(SerialPort rsObj)
        { 
            bool retb = true; 
            try 
            { 
                rsObj.Close(); 
            } 
            catch (System.Exception) 
            { 
                retb = false; 
            } 
            return retb; 
        } 

        #region プロセス系

        /// <summary> 
        /// CTIプログラムのプロセスが動いているか調べる 
        /// </summary> 
        public bool processChk()
        { 
            bool reb = false; 

            Process[] mProc = Process.GetProcesses(); 
            foreach (Process p in mProc) 
            { 
                // Also matches the name with a .vshost suffix, used when the program runs under
                // the Visual Studio hosting process; the first match ends the scan.
                if (p.ProcessName.Equals(CTIPROGNAME) || p.ProcessName.Equals(CTIPROGNAME + ".vshost")) 
                { 
                    reb = true; 
                    break; 
                } 
            } 

            return reb; 
        }

        /// <summary>
        /// Writes path under the current user's Run key with CTIPROGNAME as the value name, so
        /// Windows launches it at that user's logon; an existing value of that name is replaced.
        /// Any failure, including OpenSubKey returning null, is silently ignored.
        /// </summary>
        public void _putiniAutoRun(string path)
        {
            try
            {
                RegistryKey regKey = Registry.CurrentUser.OpenSubKey(
                    @"Software\Microsoft\Windows\CurrentVersion\Run", true);

                regKey.SetValue(CTIPROGNAME, path); // プロセス名と値 

                regKey.Close();
            }
            catch (System.Exception) { }
        }

        /// <summary>
        /// Registers autorun only when the CTI executable exists in this application's startup
        /// directory; otherwise it does nothing.
        /// </summary>
        public void ctiprocessStartUp()
        { 

            string tmpStr = Application.StartupPath + "\\" + CTIPROGFILENAME;

            if (lenDir(tmpStr)) 
            { 
                _putiniAutoRun(tmpStr); 
            } 
        } 

        /// <summary>
        /// Returns File.Exists for path, and false if the check throws.
        /// </summary>
        private bool lenDir(string path)
        { 
            bool reb = false; 
            try
            { 
                reb = System.IO.File.Exists(path); 

            } 
            catch (System.Exception) { } 

            return reb; 
        }

        /// <summary>
        /// True only when the file existed and Delete succeeded; a missing file returns false
        /// without attempting deletion.
        /// </summary>
        private bool killFile(string path)
        { 
            bool reb = this.lenDir(path); 

            if (reb) 
            { 
                try 
                { 
                    System.IO.File.Delete(path); 
                } 
                catch (System.Exception) 
                { 
                    reb = false; 
                } 
            } 
            return reb; 
        }

        /// <summary>
        /// Blocks the calling thread for n milliseconds; an exception, such as from a negative n
        /// other than -1, is ignored.
        /// </summary>
        private void sleep(int n) 
        { 
            try 
            { 
                System.Threading.Thread.Sleep(n); 
            } 
            catch (System.Exception) { } 
        }

        /// <summary>
        /// File.Copy without overwrite, so an existing path2 returns false, as does any other
        /// failure.
        /// </summary>
        public bool fileCopy(string path1, string path2) 
        { 
            bool reb = false; 
            
            try 
            { 
                System.IO.File.Copy(path1, path2); 
                reb = true; 

            } 
            catch (System.Exception) { } 
            
            return reb; 
        } 

        #endregion 
    } 
} 
