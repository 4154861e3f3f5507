using System;
using System.Linq;
using System.Data;
using _900VB6LIKEMODULES;
using System.Data.OleDb;
using System.Windows.Forms;

namespace hm6
{
    public class _020_mdb
    {
        private const string regKey = @"SOFTWARE\MITEBEX\HM6\CUSTOM\CS3DB";
        private const string CONNECTIONSTRBASE = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=";
        private const string JETTYPE = "Jet OLEDB:Engine Type=5;";
        public const string DBNAME = "SYREBEX.MDB";

        private OleDbConnection cn;    ////OleDbに変更した

        private static _020_mdb _Instance;                     ////インスタンス

        //==============================================================================
        // プロパティ
        //==============================================================================
        private _900_VB6Modules v6 = new _900_VB6Modules(hm6.Properties.Resources.Ba, hm6.Properties.Resources.Bb, hm6.Properties.Resources.Bc, hm6.Properties.Resources.info1, hm6.Properties.Resources.info2, hm6.Properties.Resources.info3, hm6.Properties.Resources.info4);

        public _900_VB6Modules V6
        {
            get
            {
                return v6;
            }
        }

        public OleDbConnection Cn                         ////OleDbConnectionに変更した
        {
            get
            {
                return cn;
            }
        }

        //==============================================================================
        // コンストラクタ
        //==============================================================================
        private _020_mdb()
        {
        }

        //==============================================================================
        // 関数 Instance
        //
        // 引数  なし
        // 戻値　_020_mdb
        //==============================================================================
        public static _020_mdb Instance()
        {
            // Lazily created single shared instance. The constructor is private, so every caller
            // gets this same object and the same connection and caches.
            if (_Instance == null)
            {
                _Instance = new _020_mdb();
            }
            return _Instance;
        }

        //==============================================================================
        // 関数 Open
        //
        // 引数  なし
        // 戻値　true : 成功、false : 失敗
        //==============================================================================
        public bool Open()
        {
            bool b = false;
            string fn = DbFileName();

            // The database is searched in three places, in order: the saved PATH, then MITEBEX\HM6
            // under the root of the drive the program runs from, then a folder the user picks.
            // Each fallback is written to the registry before it is tested, so a failed guess is
            // kept as the saved path.
            if (!v6.lenDir(fn))
            {
                // The first three characters of the startup path give the drive root, for example
                // "C:\" from "C:\Program Files\...".
                string s = v6.leftStr(Application.StartupPath, 3);

                v6._putini(regKey, "PATH", s + "MITEBEX\\HM6");
                fn = DbFileName();

                if (!v6.lenDir(fn))
                {
                    using (FolderBrowserDialog fbd = new FolderBrowserDialog()) 
                    {
                        fbd.Description = "SYREBEX.MDBのあるフォルダを指定して下さい";
                        fbd.RootFolder = System.Environment.SpecialFolder.Desktop;
                        fbd.SelectedPath = v6.desktop();
                        fbd.ShowNewFolderButton = false;

                        // If the dialog is cancelled, fn still points at the failed path, and Open
                        // returns false.
                        DialogResult dr = fbd.ShowDialog();
                        if (dr == System.Windows.Forms.DialogResult.OK)
                        {
                            v6._putini(regKey, "PATH", fbd.SelectedPath);
                            fn = DbFileName();
                        }
                    }
                }
            }

            if (v6.lenDir(fn))
            {
                try
                {
                    cn = new OleDbConnection();
                    // The path is quoted so that folders containing spaces or semicolons still
                    // form a valid connection string.
                    cn.ConnectionString = CONNECTIONSTRBASE + "\"" + fn + "\";";
                    cn.Open();
                    b = true;
                }
                catch (Exception e)
                {
                }
            }

            return b;
        }

        //==============================================================================
        // 関数 Close
        //
        // 引数  なし
        // 戻値　true : 成功、false : 失敗
        //==============================================================================
        public bool Close()
        {
            Boolean b = false;
            try
            {
                // Dispose is only reached for an open connection. Close returns true whenever no
                // exception is thrown, including when nothing was open.
                if (cn != null)
                {
                    if (cn.State == ConnectionState.Open)
                    {
                        cn.Close();
                        cn.Dispose();
                    }
                }
                b = true;
            }
            catch (Exception e)
            {
            }
            return b;
        }

        //==============================================================================
        // 関数 DbPath
        //
        // 引数  なし
        // 戻値　パス
        //==============================================================================
        public String DbPath()
        {
            string s = v6._getini(regKey, "PATH");
            // When no path is saved, the program folder is used, so the returned path is never
            // empty.
            if (s.Length == 0)
            {
                s = Application.StartupPath;
            }
            return s;
        }

        //==============================================================================
        // 関数 DbFileName
        //
        // 引数  なし
        // 戻値　ファイル名
        //==============================================================================
        public String DbFileName()
        {
            string s = DbPath();
            // This appends a trailing backslash only when one is missing; it relies on DbPath
            // never returning an empty string.
            if (!s.Substring(s.Length - 1, 1).Equals("\\"))
            {
                s = s + "\\";
            }
            return s + DBNAME;
        }

        //==============================================================================
        // 関数 Shimebi
        //
        // 引数  なし
        // 戻値　締日
        //==============================================================================
        public String Shimebi()
        {
            string s = v6._getini(regKey, "SHIMEBI");
            // Any closing day outside 1–31, including an empty or non-numeric value, becomes "31".
            // The result is returned as the original string, not as a number.
            if (v6.intValue(s) < 1 || v6.intValue(s) > 31)
            {
                s = "31";
            }
            return s;
        }

        //==============================================================================
        // 関数 Repeat2Month
        //
        // 引数  なし
        // 戻値　前月
        //==============================================================================
        public int Repeat2Month()
        {
            int i = v6.intValue(v6._getini(regKey, "REPEAT2MONTH"));

            // Values below 1, which includes a missing key, fall back to the default of 1.
            if (i < 1)
            {
                i = 1;
            }
            return i;
        }

        //==============================================================================
        // 関数 Repeat2Month2
        //
        // 引数  なし
        // 戻値　次の月
        //==============================================================================
        public int Repeat2Month2()
        {
            int i = v6.intValue(v6._getini(regKey, "REPEAT2MONTH2"));

            // Values below 1 fall back to the default of 2.
            if (i < 1)
            {
                i = 2;
            }
            return i;
        }

        //==============================================================================
        // 関数 Repeat3Month
        //
        // 引数  なし
        // 戻値　前月
        //==============================================================================
        public int Repeat3Month()
        {
            int i = v6.intValue(v6._getini(regKey, "REPEAT3MONTH"));

            // Values below 1 fall back to the default of 2.
            if (i < 1)
            {
                i = 2;
            }
            return i;
        }

        //==============================================================================
        // 関数 Repeat3Month2
        //
        // 引数  なし
        // 戻値　次の月
        //==============================================================================
        public int Repeat3Month2()
        {
            int i = v6.intValue(v6._getini(regKey, "REPEAT3MONTH2"));

            // Values below 1 fall back to the default of 3.
            if (i < 1)
            {
                i = 3;
            }
            return i;
        }

        //==============================================================================
        // 関数 Tax
        //
        // 引数  なし
        // 戻値　消費税率
        //==============================================================================
        public double Tax()
        {
            string s = v6._getini(regKey, "TAX");

            // The default rate is "5.0", a percentage, which parses to 5.0. A stored value that is
            // not empty but does not parse is still passed to doubleValue.
            if (s.Length == 0)
            {
                s = "5.0";
            }
            return v6.doubleValue(s);
        }

        //==============================================================================
        // 関数 staff_set
        //
        // 引数  コード、名称、カナ、STAFFTYPE
        // 戻値　_020_mdb.STAFF
        //==============================================================================
        private STAFF staff_set(string code, string name, string kana, string section, STAFFTYPE type)
        {
            STAFF d;
            d.code = code;
            d.name = name;
            d.kana = kana;
            d.type = type;
            d.section = section;
            // Codes are right-aligned to 30 characters so that an ordinal string comparison puts
            // numeric codes in numeric order. For example, "9" becomes 29 spaces plus "9", and
            // "10" becomes 28 spaces plus "10"; a space sorts before "1", so 9 comes before 10.
            // staff_binarySearch pads its key the same way, so both must keep the same width.
            d.sortIndex = code.PadLeft(30);
            return d;
        }

        //==============================================================================
        // 関数 staff_loadall
        //
        // 引数  なし
        // 戻値　_020_mdb.STAFF
        //==============================================================================
        private STAFF[] staffs;
        private bool staffsEnabled = false;
        private STAFF[] staff_loadall()
        {
            // The first call loads and sorts the list, and later calls return the cached array.
            // The flag is set even when loading failed and the array is empty, so there is no
            // retry and no reload for the life of the instance.
            if (staffsEnabled == false)
            {
                staffs = staff_loadallSub();
                // A sort needs at least two rows. With zero or one row the array is already in
                // order.
                if (staffs.Length > 1)
                {
                    staff_Sort(0, staffs.Length - 1);
                }
                staffsEnabled = true;
            }
            return staffs;
        }

        //==============================================================================
        // 関数 staff_loadallSub
        //
        // 引数  なし
        // 戻値　_020_mdb.STAFF
        //==============================================================================
        private STAFF[] staff_loadallSub()
        {
            // Any database error is swallowed, and the caller gets this empty array instead of an
            // exception.
            STAFF[] listD = new STAFF[0];

            try
            {
                using (DataTable dt = new DataTable())
                {
                    using (OleDbCommand cm = cn.CreateCommand())     ////OleDbに変更した
                    {
                        using (OleDbDataAdapter da = new OleDbDataAdapter(cm))    ////OleDbに変更した
                        {
                            // The SQL ORDER BY is not what lookups rely on. staff_loadall re-sorts
                            // by the padded code, because staff_binarySearch needs that order.
                            cm.CommandText = "SELECT * FROM [Staff] ORDER BY [CODEINDEX]";

                            da.Fill(dt);

                            if (dt.Rows.Count > 0)
                            {
                                listD = new STAFF[dt.Rows.Count];

                                int index = 0;
                                foreach (System.Data.DataRow dtrow in dt.Rows)
                                {
                                    string code = v6.srTrim(dtrow["Code"]);
                                    string name = v6.vbStrNarrow(v6.srTrim(dtrow["Name"]));
                                    STAFFTYPE type = STAFFTYPE.NOMI;
                                    // A staff row counts as NOMI only when its name contains 指名
                                    // and contains neither ﾌﾘｰ nor FREE. A name without 指名 is
                                    // always FREE.
                                    if (name.Contains("ﾌﾘｰ") || name.ToUpper().Contains("FREE") || name.Contains("指名") == false)
                                    {
                                        type = STAFFTYPE.FREE;
                                    }
                                    // Both markers are removed from the name before it is stored.
                                    // The name was already narrowed, so the half-width ﾌﾘｰ is the
                                    // form that matches here.
                                    listD[index] = staff_set(code, v6.cutSpace(v6.srTrim(name.Replace("ﾌﾘｰ", "").Replace("指名", ""))), v6.srTrim(dtrow["kana"]), v6.srTrim(dtrow["SectionCode"]), type);
                                    index++;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
            }
            return listD;
        }

        //==============================================================================
        // 関数 staff_getStaff
        //
        // 引数  コード
        // 戻値　_020_mdb.STAFF
        //==============================================================================
        public STAFF staff_getStaff(string code)
        {
            // An empty code, an unknown code, or a failed load all return this blank FREE staff
            // record, never null.
            STAFF d = staff_set("", "", "", "", STAFFTYPE.FREE);
            if (code.Length > 0)
            {
                staff_loadall();
                int i = staff_binarySearch(code);
                if (i >= 0)
                {
                    d = staffs[i];
                }
            }
            return d;
        }

        //==============================================================================
        // 関数 staff_Size
        //
        // 引数  なし
        // 戻値　int
        //==============================================================================
        public int staff_Size()
        {
            staff_loadall();
            return staffs.Length;
        }

        //==============================================================================
        // サブ staff_Sort
        //
        // 引数  L
        // 　　　R
        // 戻値　-
        //==============================================================================
        private void staff_Sort(int L, int R)
        {
            try
            {
                int i = L;
                int j = R;

                // The pivot value is copied out before any swap, so moving elements does not
                // change the comparison target.
                string v = staffs[(L + R) / 2].sortIndex;

                // An index that runs past either end of the array is caught here. The recursion
                // below still runs with whatever i and j reached.
                try
                {
                    while (true)
                    {
                        while (staffs[i].sortIndex.CompareTo(v) < 0)
                        {
                            i++;
                        }
                        while (staffs[j].sortIndex.CompareTo(v) > 0)
                        {
                            j--;
                        }
                        if (i >= j)
                        {
                            break;
                        }
                        STAFF d = staffs[i];
                        staffs[i] = staffs[j];
                        staffs[j] = d;
                        i++;
                        j--;
                    }
                }
                catch (Exception e)
                {
                }
                // Each side is only recursed into when it holds two or more elements.
                if (L < i - 1)
                {
                    staff_Sort(L, i - 1);
                }
                if (R > j + 1)
                {
                    staff_Sort(j + 1, R);
                }
            }
            catch (Exception e)
            {
            }
        }

        //==============================================================================
        // 関数 binarySearch
        //
        // 引数  コード
        // 戻値　Integer
        //==============================================================================
        private int staff_binarySearch(string code)
        {
            const int NOT_FIND_INDEX = -1;

            int i = NOT_FIND_INDEX;
            int l = 0;
            int r = staffs.Length - 1;
            // The key is padded exactly as in staff_set; an unpadded key would never match.
            string k = code.PadLeft(30);

            while (l <= r)
            {
                int w = (l + r) / 2;
                if (staffs[w].sortIndex.Equals(k))
                {
                    i = w;
                    break;
                }
                else if (staffs[w].sortIndex.CompareTo(k) < 0)
                {
                    l = w + 1;
                }
                else
                {
                    r = w - 1;
                }
            }
            return i;
        }

        //==============================================================================
        // 関数：itemClasses2_set
        //
        // 引数：コード、名称、ITEMCLASSTYPE
        // 戻り値：_020_mdb.ITEMCLASS
        //==============================================================================
        private ITEMCLASS itemClasses2_set(string code, string name, ITEMCLASSTYPE type)
        {
            ITEMCLASS d;
            d.code = code;
            d.name = name;
            d.type = type;
            // Same 30-wide right alignment as the other records, so that itemClass2_binarySearch
            // can find codes.
            d.sortIndex = code.PadLeft(30);
            return d;
        }

        //==============================================================================
        // 関数：itemClasses2_loadall
        //
        // 引数：なし
        // 戻り値：_020_mdb.ITEMCLASS
        //==============================================================================
        private ITEMCLASS[] itemClasses2;
        private bool itemClasses2Enabled = false;
        private ITEMCLASS[] itemClasses2_loadall()
        {
            if (itemClasses2Enabled == false)
            {
                itemClasses2 = itemClasses2_loadallSub();
                if (itemClasses2.Length > 1)
                {
                    itemClass2_Sort(0, itemClasses2.Length - 1);
                }
                itemClasses2Enabled = true;
            }
            return itemClasses2;
        }

        //==============================================================================
        // 関数：itemClasses2_loadallSub
        //
        // 引数：なし
        // 戻り値：_020_mdb.ITEMCLASS
        //==============================================================================
        private ITEMCLASS[] itemClasses2_loadallSub()
        {
            ITEMCLASS[] listD = new ITEMCLASS[0];

            try
            {
                using (DataTable dt = new DataTable())
                {
                    using (OleDbCommand cm = cn.CreateCommand())     ////OleDbに変更した
                    {
                        using (OleDbDataAdapter da = new OleDbDataAdapter(cm))    ////OleDbに変更した
                        {
                            // Only category rows under ItemClass1Code '1' are cached here. Items
                            // in other top-level categories therefore resolve to the blank OTHER
                            // class.
                            cm.CommandText = "SELECT * FROM [ItemClass2] WHERE [ItemClass1Code]='1' ORDER BY [CODEINDEX]";

                            da.Fill(dt);

                            if (dt.Rows.Count > 0)
                            {
                                listD = new ITEMCLASS[dt.Rows.Count];

                                int index = 0;
                                foreach (System.Data.DataRow dtrow in dt.Rows)
                                {
                                    string code = v6.srTrim(dtrow["Code"]);
                                    string name = v6.srTrim(dtrow["Name"]);
                                    ITEMCLASSTYPE type = ITEMCLASSTYPE.OTHER;
                                    // The category type is taken from the first matching
                                    // half-width keyword in the narrowed name, checked in this
                                    // order: cut, perm, colour, treatment, spa. A name that
                                    // contains several keywords gets the earliest one. The stored
                                    // name stays un-narrowed.
                                    if (v6.vbStrNarrow(name).Contains("ｶｯﾄ"))
                                    {
                                        type = ITEMCLASSTYPE.CUT;
                                    }
                                    else if (v6.vbStrNarrow(name).Contains("ﾊﾟｰﾏ"))
                                    {
                                        type = ITEMCLASSTYPE.PARM;
                                    }
                                    else if (v6.vbStrNarrow(name).Contains("ｶﾗｰ"))
                                    {
                                        type = ITEMCLASSTYPE.COLOR;
                                    }
                                    else if (v6.vbStrNarrow(name).Contains("ﾄﾘｰﾄ"))
                                    {
                                        type = ITEMCLASSTYPE.TRIA;
                                    }
                                    else if (v6.vbStrNarrow(name).Contains("ｽﾊﾟ"))
                                    {
                                        type = ITEMCLASSTYPE.SUPA;
                                    }

                                    listD[index] = itemClasses2_set(code, name, type);
                                    index++;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
            }
            return listD;
        }

        //==============================================================================
        // 関数 itemClass2_getItemClass2
        //
        // 引数  コード
        // 戻値　ITEMCLASS
        //==============================================================================
        public ITEMCLASS itemClass2_getItemClass2(string code)
        {
            // Returns a blank OTHER class for an empty or unknown code.
            ITEMCLASS d = itemClasses2_set("", "", ITEMCLASSTYPE.OTHER);
            if (code.Length > 0)
            {
                itemClasses2_loadall();
                int i = itemClass2_binarySearch(code);
                if (i >= 0)
                {
                    d = itemClasses2[i];
                }
            }
            return d;
        }

        //==============================================================================
        // サブ itemClass2_Sort
        //
        // 引数  L
        // 　　　R
        // 戻値　-
        //==============================================================================
        private void itemClass2_Sort(int L, int R)
        {
            try
            {
                int i = L;
                int j = R;

                string v = itemClasses2[(L + R) / 2].sortIndex;

                try
                {
                    while (true)
                    {
                        while (itemClasses2[i].sortIndex.CompareTo(v) < 0)
                        {
                            i++;
                        }
                        while (itemClasses2[j].sortIndex.CompareTo(v) > 0)
                        {
                            j--;
                        }
                        if (i >= j)
                        {
                            break;
                        }
                        ITEMCLASS d = itemClasses2[i];
                        itemClasses2[i] = itemClasses2[j];
                        itemClasses2[j] = d;
                        i++;
                        j--;
                    }
                }
                catch (Exception e)
                {
                }
                if (L < i - 1)
                {
                    itemClass2_Sort(L, i - 1);
                }
                if (R > j + 1)
                {
                    itemClass2_Sort(j + 1, R);
                }
            }
            catch (Exception e)
            {
            }
        }

        //==============================================================================
        // 関数 binarySearch
        //
        // 引数  コード
        // 戻値　Integer
        //==============================================================================
        private int itemClass2_binarySearch(string code)
        {
            const int NOT_FIND_INDEX = -1;

            int i = NOT_FIND_INDEX;
            int l = 0;
            int r = itemClasses2.Length - 1;
            string k = code.PadLeft(30);

            while (l <= r)
            {
                int w = (l + r) / 2;
                if (itemClasses2[w].sortIndex.Equals(k))
                {
                    i = w;
                    break;
                }
                else if (itemClasses2[w].sortIndex.CompareTo(k) < 0)
                {
                    l = w + 1;
                }
                else
                {
                    r = w - 1;
                }
            }
            return i;
        }

        //==============================================================================
        // 関数 item_set
        //
        // 引数  コード、名称、ITEMTYPE、分類
        // 戻値　_020_mdb.ITEM
        //==============================================================================
        public ITEM item_set(string code, string name, ITEMTYPE type, ITEMCLASS itemClass)
        {
            ITEM d;
            d.code = code;
            d.name = name;
            d.type = type;
            d.itemClass = itemClass;
            // Same padding as the other records, because item_binarySearch compares against it.
            d.sortIndex = code.PadLeft(30);
            return d;
        }

        //==============================================================================
        // 関数 item_loadall
        //
        // 引数  なし
        // 戻値　_020_mdb.ITEM
        //==============================================================================
        public ITEM[] items;
        public bool itemsEnabled = false;
        public ITEM[] item_loadall()
        {
            if (itemsEnabled == false)
            {
                items = item_loadallSub();
                if (items.Length > 1)
                {
                    item_Sort(0, items.Length - 1);
                }
                itemsEnabled = true;
            }
            return items;
        }

        //==============================================================================
        // 関数 item_loadallSub
        //
        // 引数  なし
        // 戻値　_020_mdb.ITEM
        //==============================================================================
        public ITEM[] item_loadallSub()
        {
            ITEM[] listD = new ITEM[0];

            try
            {
                using (DataTable dt = new DataTable())
                {
                    using (OleDbCommand cm = cn.CreateCommand())     ////OleDbに変更した
                    {
                        using (OleDbDataAdapter da = new OleDbDataAdapter(cm))    ////OleDbに変更した
                        {
                            // There is no ORDER BY here. The order comes entirely from item_Sort
                            // in item_loadall.
                            cm.CommandText = "SELECT * FROM [Item]";

                            da.Fill(dt);

                            if (dt.Rows.Count > 0)
                            {
                                listD = new ITEM[dt.Rows.Count];

                                int index = 0;
                                foreach (System.Data.DataRow dtrow in dt.Rows)
                                {
                                    ITEMTYPE type = ITEMTYPE.OTHER;

                                    // ItemClass1Code 1 marks technical services and 4 marks retail
                                    // sales. Every other value, including one that does not parse,
                                    // is OTHER.
                                    int iClass1Code = v6.intValue(v6.srTrim(dtrow["ItemClass1Code"]));

                                    if (iClass1Code == 1)
                                    {
                                        type = ITEMTYPE.TECH;
                                    }
                                    else if (iClass1Code == 4)
                                    {
                                        type = ITEMTYPE.SALE;
                                    }

                                    // Each item row looks up its category, which loads and caches
                                    // itemClasses2 on the first item. Category codes outside class
                                    // 1 give the blank class.
                                    listD[index] = item_set(v6.srTrim(dtrow["Code"]), v6.srTrim(dtrow["Name"]), type, itemClass2_getItemClass2(v6.srTrim(dtrow["ItemClass2Code"])));
                                    index++;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
            }
            return listD;
        }

        //==============================================================================
        // 関数 item_getItem
        //
        // 引数  コード
        // 戻値　_020_mdb.ITEM
        //==============================================================================
        public ITEM item_getItem(string code)
        {
            // The default item carries a blank OTHER class, so callers can read itemClass without
            // a null check.
            ITEM d = item_set("", "", ITEMTYPE.OTHER, itemClasses2_set("", "", ITEMCLASSTYPE.OTHER));
            if (code.Length > 0)
            {
                item_loadall();
                int i = item_binarySearch(code);
                if (i >= 0)
                {
                    d = items[i];
                }
            }
            return d;
        }

        //==============================================================================
        // サブ item_Sort
        //
        // 引数  L
        // 　　　R
        // 戻値　-
        //==============================================================================
        private void item_Sort(int L, int R)
        {
            try
            {
                int i = L;
                int j = R;

                string v = items[(L + R) / 2].sortIndex;

                try
                {
                    while (true)
                    {
                        while (items[i].sortIndex.CompareTo(v) < 0)
                        {
                            i++;
                        }
                        while (items[j].sortIndex.CompareTo(v) > 0)
                        {
                            j--;
                        }
                        if (i >= j)
                        {
                            break;
                        }
                        ITEM d = items[i];
                        items[i] = items[j];
                        items[j] = d;
                        i++;
                        j--;
                    }
                }
                catch (Exception e)
                {
                }
                if (L < i - 1)
                {
                    item_Sort(L, i - 1);
                }
                if (R > j + 1)
                {
                    item_Sort(j + 1, R);
                }
            }
            catch (Exception e)
            {
            }
        }

        //==============================================================================
        // 関数 binarySearch
        //
        // 引数  コード
        // 戻値　Integer
        //==============================================================================
        private int item_binarySearch(string code)
        {
            const int NOT_FIND_INDEX = -1;

            int i = NOT_FIND_INDEX;
            int l = 0;
            int r = items.Length - 1;
            string k = code.PadLeft(30);

            while (l <= r)
            {
                int w = (l + r) / 2;
                if (items[w].sortIndex.Equals(k))
                {
                    i = w;
                    break;
                }
                else if (items[w].sortIndex.CompareTo(k) < 0)
                {
                    l = w + 1;
                }
                else
                {
                    r = w - 1;
                }
            }
            return i;
        }

        //==============================================================================
        // 関数 tks_set
        //
        // 引数  コード、名称、clsss1、class2、class3、日付、文、[行]列
        // 戻値　TKS
        //==============================================================================
        public TKS tks_set(string code, string name, string tksClass1, string tksClass2, string tksClass3, string[] date, string[] index, bool dateEnabled)
        {
            TKS d;
            d.code = code;
            d.name = name;
            d.tksclass1 = tksClass1;
            d.tksclass2 = tksClass2;
            d.tksclass3 = tksClass3;
            // The arrays are copied element by element, so the returned TKS never shares date or
            // index arrays with the cache.
            d.date = new string[date.Length];
            d.firstDate = "";
            d.lastDate = "";
            int i = 0;
            foreach (string s in date)
            {
                d.date[i] = s;
                // firstDate is the first element and lastDate the last. They are only the earliest
                // and latest dates when the input is in date order, as the Uri_Main query in
                // tks_getTks returns it.
                if (d.firstDate.Length == 0)
                {
                    d.firstDate = s;
                }
                d.lastDate = s;
                i++;
            }
            d.index = new string[index.Length];
            i = 0;
            foreach (string s in index)
            {
                d.index[i] = s;
                i++;
            }
            d.dateEnabled = dateEnabled;
            d.sortIndex = code.PadLeft(30);
            return d;
        }

        //==============================================================================
        // 関数 tks_loadall
        //
        // 引数  なし
        // 戻値　TKS
        //==============================================================================
        public TKS[] tkss;
        public bool tkssEnabled = false;
        public TKS[] tks_loadall()
        {
            // Only customer master data is cached at this point. Visit dates are filled in later,
            // one customer at a time, by tks_getTks.
            if (tkssEnabled == false)
            {
                tkss = tks_loadallSub();
                if (tkss.Length > 1)
                {
                    tks_Sort(0, tkss.Length - 1);
                }
                tkssEnabled = true;
            }
            return tkss;
        }

        //==============================================================================
        // 関数 tks_loadallSub
        //
        // 引数  なし
        // 戻値　TKS
        //==============================================================================
        public TKS[] tks_loadallSub()
        {
            TKS[] listD = new TKS[0];

            try
            {
                using (DataTable dt = new DataTable())
                {
                    using (OleDbCommand cm = cn.CreateCommand())     ////OleDbに変更した
                    {
                        using (OleDbDataAdapter da = new OleDbDataAdapter(cm))    ////OleDbに変更した
                        {
                            cm.CommandText = "SELECT * FROM [Tks]";

                            da.Fill(dt);

                            if (dt.Rows.Count > 0)
                            {
                                listD = new TKS[dt.Rows.Count];

                                int index = 0;
                                foreach (System.Data.DataRow dtrow in dt.Rows)
                                {
                                    // Every customer starts with no dates and dateEnabled false.
                                    // This marks the visit history as not yet loaded.
                                    listD[index] = tks_set(v6.srTrim(dtrow["Code"]), v6.srTrim(dtrow["Name"]), v6.srTrim(dtrow["Class1Code"]), v6.srTrim(dtrow["Class2Code"]), v6.srTrim(dtrow["Class3Code"]), new string[0], new string[0], false);
                                    index++;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
            }
            return listD;
        }

        //==============================================================================
        // 関数 tks_getTks
        //
        // 引数  コード
        // 戻値　TKS
        //==============================================================================
        public TKS tks_getTks(string code)
        {
            // Returns a blank customer with empty arrays for an empty or unknown code.
            TKS d = tks_set("", "", "", "", "", new string[0], new string[0], false);
            if (code.Length > 0)
            {
                tks_loadall();
                int i = tks_binarySearch(code);
                if (i >= 0)
                {
                    // On the first request for a customer, that customer's sales dates are read
                    // and stored in the cache. Later requests reuse them.
                    if (tkss[i].dateEnabled == false)
                    {
                        try
                        {
                            using (DataTable dt = new DataTable())
                            {
                                using (OleDbCommand cm = cn.CreateCommand())     ////OleDbに変更した
                                {
                                    using (OleDbDataAdapter da = new OleDbDataAdapter(cm))    ////OleDbに変更した
                                    {
                                        // Dates and Index values come back in ascending (Date,
                                        // Index) order. This puts date[0] and index[0] at the
                                        // earliest sale, and TKS.first depends on that.
                                        cm.CommandText = "SELECT [Date],[Index] FROM [Uri_Main] WHERE [TksCode]=? ORDER BY [Date],[Index]";
                                        cm.Parameters.AddWithValue("@TksCode", tkss[i].code);

                                        da.Fill(dt);

                                        if (dt.Rows.Count > 0)
                                        {
                                            // The cache entry is written through tkss[i] directly.
                                            // TKS is a struct, so changing a local copy would
                                            // leave the cached array unchanged.
                                            tkss[i].date = new string[dt.Rows.Count];
                                            tkss[i].firstDate = "";
                                            tkss[i].lastDate = "";
                                            int index = 0;
                                            foreach (System.Data.DataRow dtrow in dt.Rows)
                                            {
                                                tkss[i].date[index] = v6.srTrim(dtrow["Date"]);
                                                if (tkss[i].firstDate.Length == 0)
                                                {
                                                    tkss[i].firstDate = tkss[i].date[index];
                                                }
                                                tkss[i].lastDate = tkss[i].date[index];
                                                index++;
                                            }
                                            tkss[i].index = new string[dt.Rows.Count];
                                            index = 0;
                                            foreach (System.Data.DataRow dtrow in dt.Rows)
                                            {
                                                tkss[i].index[index] = v6.srTrim(dtrow["Index"]);
                                                index++;
                                            }
                                        }
                                        // This is set even when the customer has no sales, so an
                                        // empty history is not queried again. An exception skips
                                        // this line, so a failed query is retried on the next
                                        // call.
                                        tkss[i].dateEnabled = true;
                                    }
                                }
                            }
                        }
                        catch (Exception e)
                        {
                        }
                    }
                    // The caller receives a deep copy. Changing its arrays does not alter the
                    // cache.
                    d = tks_set(tkss[i].code, tkss[i].name, tkss[i].tksclass1, tkss[i].tksclass2, tkss[i].tksclass3, tkss[i].date, tkss[i].index, tkss[i].dateEnabled);
                }
            }
            return d;
        }

        //==============================================================================
        // サブ tks_Sort
        //
        // 引数  L
        // 　　　R
        // 戻値　-
        //==============================================================================
        private void tks_Sort(int L, int R)
        {
            try
            {
                int i = L;
                int j = R;

                // Same quicksort as staff_Sort, applied to tkss.
                string v = tkss[(L + R) / 2].sortIndex;

                try
                {
                    while (true)
                    {
                        while (tkss[i].sortIndex.CompareTo(v) < 0)
                        {
                            i++;
                        }
                        while (tkss[j].sortIndex.CompareTo(v) > 0)
                        {
                            j--;
                        }
                        if (i >= j)
                        {
                            break;
                        }
                        TKS d = tkss[i];
                        tkss[i] = tkss[j];
                        tkss[j] = d;
                        i++;
                        j--;
                    }
                }
                catch (Exception e)
                {
                }
                if (L < i - 1)
                {
                    tks_Sort(L, i - 1);
                }
                if (R > j + 1)
                {
                    tks_Sort(j + 1, R);
                }
            }
            catch (Exception e)
            {
            }
        }

        //==============================================================================
        // 関数 binarySearch
        //
        // 引数  コード
        // 戻値　Integer
        //==============================================================================
        private int tks_binarySearch(string code)
        {
            const int NOT_FIND_INDEX = -1;

            int i = NOT_FIND_INDEX;
            int l = 0;
            int r = tkss.Length - 1;
            // The padding must match tks_set, or lookups fail.
            string k = code.PadLeft(30);

            while (l <= r)
            {
                int w = (l + r) / 2;
                if (tkss[w].sortIndex.Equals(k))
                {
                    i = w;
                    break;
                }
                else if (tkss[w].sortIndex.CompareTo(k) < 0)
                {
                    l = w + 1;
                }
                else
                {
                    r = w - 1;
                }
            }
            return i;
        }

        //==============================================================================
        // 関数 tksClass_set
        //
        // 引数  コード、名称
        // 戻値　TKSCLASS
        //==============================================================================
        private TKSCLASS tksClass_set(string code, string name)
        {
            TKSCLASS d;
            d.code = code;
            d.name = name;
            d.sortIndex = code.PadLeft(30);
            return d;
        }

        //==============================================================================
        // 関数 tksClass_loadall
        //
        // 引数  なし
        // 戻値　TKSCLASS
        //==============================================================================
        private TKSCLASS[] tksClasses;
        private bool tksClassesEnabled = false;
        private TKSCLASS[] tksClass_loadall()
        {
            if (tksClassesEnabled == false)
            {
                tksClasses = tksClass_loadallSub();
                if (tksClasses.Length > 1)
                {
                    tksClass_Sort(0, tksClasses.Length - 1);
                }
                tksClassesEnabled = true;
            }
            return tksClasses;
        }

        //==============================================================================
        // 関数 tksClass_loadallSub
        //
        // 引数  なし
        // 戻値　TKSCLASS
        //==============================================================================
        private TKSCLASS[] tksClass_loadallSub()
        {
            TKSCLASS[] listD = new TKSCLASS[0];

            try
            {
                using (DataTable dt = new DataTable())
                {
                    using (OleDbCommand cm = cn.CreateCommand())     ////OleDbに変更した
                    {
                        using (OleDbDataAdapter da = new OleDbDataAdapter(cm))    ////OleDbに変更した
                        {
                            // As with staff, lookups depend on the padded-code sort in
                            // tksClass_loadall and not on the SQL ordering.
                            cm.CommandText = "SELECT * FROM [TksClass] ORDER BY [CODEINDEX]";

                            da.Fill(dt);

                            if (dt.Rows.Count > 0)
                            {
                                listD = new TKSCLASS[dt.Rows.Count];

                                int index = 0;
                                foreach (System.Data.DataRow dtrow in dt.Rows)
                                {
                                    string code = v6.srTrim(dtrow["Code"]);
                                    string name = v6.srTrim(dtrow["Name"]);
                                    listD[index] = tksClass_set(code, name);
                                    index++;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
            }
            return listD;
        }

        //==============================================================================
        // 関数 tksClass_getTksClass
        //
        // 引数  コード
        // 戻値　TKSCLASS
        //==============================================================================
        public TKSCLASS tksClass_getTksClass(string code)
        {
            // Returns a blank class for an empty or unknown code.
            TKSCLASS d = tksClass_set("", "");
            if (code.Length > 0)
            {
                tksClass_loadall();
                int i = tksClass_binarySearch(code);
                if (i >= 0)
                {
                    d = tksClasses[i];
                }
            }
            return d;
        }

        //==============================================================================
        // サブ tksClass_Sort
        //
        // 引数  L
        // 　　　R
        // 戻値　-
        //==============================================================================
        private void tksClass_Sort(int L, int R)
        {
            try
            {
                int i = L;
                int j = R;

                string v = tksClasses[(L + R) / 2].sortIndex;

                try
                {
                    while (true)
                    {
                        while (tksClasses[i].sortIndex.CompareTo(v) < 0)
                        {
                            i++;
                        }
                        while (tksClasses[j].sortIndex.CompareTo(v) > 0)
                        {
                            j--;
                        }
                        if (i >= j)
                        {
                            break;
                        }
                        TKSCLASS d = tksClasses[i];
                        tksClasses[i] = tksClasses[j];
                        tksClasses[j] = d;
                        i++;
                        j--;
                    }
                }
                catch (Exception e)
                {
                }
                if (L < i - 1)
                {
                    tksClass_Sort(L, i - 1);
                }
                if (R > j + 1)
                {
                    tksClass_Sort(j + 1, R);
                }
            }
            catch (Exception e)
            {
            }
        }

        //==============================================================================
        // 関数 binarySearch
        //
        // 引数  コード
        // 戻値　Integer
        //==============================================================================
        private int tksClass_binarySearch(string code)
        {
            const int NOT_FIND_INDEX = -1;

            int i = NOT_FIND_INDEX;
            int l = 0;
            int r = tksClasses.Length - 1;
            string k = code.PadLeft(30);

            while (l <= r)
            {
                int w = (l + r) / 2;
                if (tksClasses[w].sortIndex.Equals(k))
                {
                    i = w;
                    break;
                }
                else if (tksClasses[w].sortIndex.CompareTo(k) < 0)
                {
                    l = w + 1;
                }
                else
                {
                    r = w - 1;
                }
            }
            return i;
        }

        //==============================================================================
        // 関数 tksClass_Size
        //
        // 引数  なし
        // 戻値　int
        //==============================================================================
        public int tksClass_Size()
        {
            tksClass_loadall();
            return tksClasses.Length;
        }

        //==============================================================================
        // 構造体：TKS
        //==============================================================================
        public struct TKS
        {
            public string code;
            public string name;
            public string tksclass1;
            public string tksclass2;
            public string tksclass3;
            public string firstDate;
            public string lastDate;
            public string[] date;
            public string[] index;
            public bool dateEnabled;
            public string sortIndex;

            /// <summary>
            /// True when id equals the Index of the customer's earliest sale, that is, the given
            /// sale is the customer's first. Returns false while the history is not loaded or is
            /// empty.
            /// </summary>
            public Boolean first(string id)
            {
                Boolean b = false;
                if (index.Length > 0)
                {
                    if (index[0].Equals(id))
                    {
                        b = true;
                    }
                }
                return b;
            }
        }

        //==============================================================================
        // 列挙型：ITEMType
        //==============================================================================
        public enum ITEMTYPE
        {
            OTHER,
            TECH,
            SALE,
        }

        //==============================================================================
        // 構造体：ITEM
        //==============================================================================
        public struct ITEM
        {
            public string code;
            public string name;
            public ITEMTYPE type;
            public ITEMCLASS itemClass;
            public string sortIndex;
        }

        //==============================================================================
        // 列挙型：ItemClass2Type
        //==============================================================================
        public enum ITEMCLASSTYPE
        {
            OTHER,
            CUT,
            COLOR,
            PARM,
            TRIA,
            SUPA,
        }

        //==============================================================================
        // 構造体：ITEMCLASS
        //==============================================================================
        public struct ITEMCLASS
        {
            public string code;
            public string name;
            public ITEMCLASSTYPE type;
            public string sortIndex;
        }

        //==============================================================================
        // 列挙型：StaffType
        //==============================================================================
        public enum STAFFTYPE
        {
            NOMI,
            FREE,
        }

        //==============================================================================
        // 構造体：STAFF
        //==============================================================================
        public struct STAFF
        {
            public string code;
            public string name;
            public string kana;
            public string section;
            public STAFFTYPE type;
            public string sortIndex;
        }

        //==============================================================================
        // 構造体：TKSCLASS
        //==============================================================================
        public struct TKSCLASS
        {
            public string code;
            public string name;
            public string sortIndex;
        }
    }
}
