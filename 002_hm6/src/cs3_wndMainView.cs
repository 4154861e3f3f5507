/*
 * Builds a monthly sales summary window for a date range and an optional staff filter. When the
 * form is first shown, dbOpen loads the master lists and calls Get, which reads every Uri_Main
 * slip and its Uri_Sub detail lines. Get fills four shared lists: per-staff sales (data1), visit
 * motives of new customers (data2), repeat counts by month offset (data3, expanded into data3Prn)
 * and slip totals per payment kind (data4). Four list views in virtual mode draw those lists
 * through their RetrieveVirtualItem handlers, and the same lists feed a one-page landscape print
 * and four spreadsheet/CSV exports. Window bounds, splitter ratios, font and column widths are
 * read in the constructor and written back under regKey. Get must finish before any list view is
 * switched to virtual mode, because the handlers index the lists directly.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using _900VB6LIKEMODULES;
using _500PRNMODULES;
using System.Windows.Forms;
using System.Data.OleDb;
using System.Data;
using System.Drawing;

namespace hm6
{
    /// <summary>
    /// The data lists are reassigned to new instances by Get and dbOpen rather than cleared, so any
    /// code that keeps a reference to an old list will miss the refreshed results.
    /// </summary>
    public class cs3_wndMainView : Form
    {
        /// <summary>
        /// Receives the search conditions (two dates and a staff name) and the window that opened
        /// this one; that window is closed when this one closes. All setup runs inside a try with
        /// an empty catch, so an exception skips every later step, including the reset to the
        /// default cursor at the end.
        /// </summary>
        public cs3_wndMainView(cs3_wndMainSubClass.CONDITIONS _sd, cs3_wndMain _ownerwnd)
        {
            InitializeComponent();

            sd = _sd;

            // Field initializers run before this body, so db already holds the instance from
            // _020_mdb.Instance() when V6 is read here.
            v6 = db.V6;

            // Hands the same db instance to the helper object, so the helper and this form work
            // through one connection holder.
            sub.db = db;

            ownerwnd = _ownerwnd;

            try
            {
                Cursor = Cursors.WaitCursor;

                // Title shows both dates from the conditions, the tax label 別 (tax excluded) when
                // TaxMode is NUKI or 込 (tax included) otherwise, and then the staff filter text,
                // which is empty when no staff filter is set. Label2 later copies this text.
                Text = "月次集計【" + v6.dateShort8(sd.date1) + "～" + v6.dateShort8(sd.date2) + "】(金額=税" + (sys.TaxMode() == cs3_System.TAXMODE.NUKI ? "別" : "込") + ") " + sd.staff;

                Icon = Properties.Resources.sc3;

                // The four bounds are stored as text and read back through intValue, so a missing
                // or non-numeric value turns into 0.
                int top = v6.intValue(v6._getini(regKey, "TOP"));
                int left = v6.intValue(v6._getini(regKey, "LEFT"));
                int height = v6.intValue(v6._getini(regKey, "HEIGHT"));
                int width = v6.intValue(v6._getini(regKey, "WIDTH"));

                // All four bounds at 0 means nothing usable is stored, so the window takes 80% of
                // the primary screen and is centred. On a 1920×1080 screen: height = Floor(864.0)
                // = 864, width = 1536, top = (1080 − 864) / 2 = 108, left = (1920 − 1536) / 2 =
                // 192.
                if (top == 0 && left == 0 && height == 0 && width == 0)
                {
                    Rectangle ds = Screen.PrimaryScreen.Bounds;
                    height = (int)Math.Floor(ds.Height * 0.8);
                    width = (int)Math.Floor(ds.Width * 0.8);
                    top = (ds.Height - height) / 2;
                    left = (ds.Width - width) / 2;
                }

                Top = top;
                Left = left;
                Height = height;
                Width = width;

                // Runs after the stored or default bounds are applied, so these helpers work on
                // the final size and position.
                v6.windowChkCenter(this);
                v6.windowButtonInitialize(this);
                v6.windowSetTabs(this);

                // Cascades this window when another form with the same Name is already open, so
                // that a second summary window does not cover the first one. The Handle comparison
                // skips this instance itself. Because the loop does not stop, the last matching
                // form in OpenForms sets the final offset of 20 pixels right and down.
                foreach (Form f in Application.OpenForms)
                {
                    if (f.Name.Equals(Name))
                    {
                        if (f.Handle != this.Handle)
                        {
                            Location = new System.Drawing.Point(f.Left + 20, f.Top + 20);
                        }
                    }
                }

                // FormShown starts the data load, so the lengthy aggregation begins only after the
                // window has been painted once.
                Shown += FormShown;
                FormClosing += WndClosing;
                KeyDown += FormKeyDown;
                KeyPress += FormKeyPress;
                ResizeEnd += FormResizeEnd;

                // KeyPreview lets FormKeyDown see the function keys before the focused child
                // control does; without it, F1 to F9 would not work while a list view or the text
                // box has focus.
                KeyPreview = true;

                // panel1 is docked over the whole client area and acts as the busy overlay. Its
                // Visible flag is also what WndClosing and functionMenu(9) check to decide whether
                // work is in progress.
                panel1.Dock = DockStyle.Fill;
                panel1.Visible = false;
                Label2.Text = Text;
                panelPB.Visible = false;

                // The overlay is shown again with the fetching text; panelPB stays hidden until
                // Get sets its range from the row count.
                panel1.Dock = DockStyle.Fill;
                panelLbl.Text = "取得中・・・";
                panel1.Visible = true;

                // Splitter positions are stored as whole percentages of the container size. 0
                // means unset and falls back to 50, 25 and 60. With splitContainer1 600 pixels
                // high and the default 50, the splitter lands at 600 × 0.5 = 300.
                int sph = v6.intValue(v6._getini(regKey, "SPCH"));
                if (sph == 0)
                {
                    sph = 50;
                }
                splitContainer1.SplitterDistance = (int)(splitContainer1.Height * (sph / 100d));

                int spw = v6.intValue(v6._getini(regKey, "SPCW"));
                if (spw == 0)
                {
                    spw = 25;
                }
                // The width percentage for splitContainer2 is taken from splitContainer1.Width,
                // and setSizeAndPosition divides by the same width. The stored value and the
                // restored value therefore round-trip consistently.
                splitContainer2.SplitterDistance = (int)(splitContainer1.Width * (spw / 100d));

                int spw2 = v6.intValue(v6._getini(regKey, "SPCW2"));
                if (spw2 == 0)
                {
                    spw2 = 60;
                }
                splitContainer3.SplitterDistance = (int)(splitContainer3.Width * (spw2 / 100d));

                DoubleBuffered = true; //キラツキ防止

                //売上実績
                //---------------------------------
                lv1.Columns.Clear();
                lv1.FullRowSelect = true;
                lv1.HideSelection = false;
                lv1.GridLines = true;
                lv1.Sorting = SortOrder.None;
                lv1.View = View.Details;
                lv1.MultiSelect = true; //複数須選択の可否
                // Any stored size below 8, including the 0 returned for an unset value, becomes
                // 12. The font buttons only ever store 9, 10, 11, 12 or 14.
                fontSize = v6.intValue(v6._getini(regKey, "FONTSIZE"));
                if (fontSize < 8)
                {
                    fontSize = 12;
                }
                // The bold flag is stored inverted: a stored "0" means bold and "1" means regular,
                // matching setSizeAndPosition. An unset value reads as 0, so bold is the default.
                fontBold = v6.intValue(v6._getini(regKey, "FONTBOLD")) == 0;
                // Applies the chosen font to all four list views before their columns are added.
                // fontset also moves focus to textBox1.
                fontset();
                lv1.VirtualMode = false;
                // Columns 0–10 are fixed and column 11 is an empty spacer. lv1_RetrieveVirtualItem
                // fills strWork by these exact positions, so inserting a column here means
                // shifting every index there, in the print routine and in the export.
                lv1.Columns.Add("スタッフ名", lvWidth(1, 0), HorizontalAlignment.Left);
                lv1.Columns.Add("技術売上", lvWidth(1, 1), HorizontalAlignment.Right);
                lv1.Columns.Add("店販売上", lvWidth(1, 2), HorizontalAlignment.Right);
                lv1.Columns.Add("指名売上", lvWidth(1, 3), HorizontalAlignment.Right);
                lv1.Columns.Add("新規売上", lvWidth(1, 4), HorizontalAlignment.Right);
                lv1.Columns.Add("ﾌﾘｰ売上", lvWidth(1, 5), HorizontalAlignment.Right);
                lv1.Columns.Add("総客", lvWidth(1, 6), HorizontalAlignment.Right);
                lv1.Columns.Add("指名", lvWidth(1, 7), HorizontalAlignment.Right);
                lv1.Columns.Add("新規", lvWidth(1, 8), HorizontalAlignment.Right);
                lv1.Columns.Add("ﾌﾘｰ", lvWidth(1, 9), HorizontalAlignment.Right);
                lv1.Columns.Add("客単価", lvWidth(1, 10), HorizontalAlignment.Right);
                lv1.Columns.Add("", lvWidth(1, 11), HorizontalAlignment.Right);
                // Wraps lv1's live selection. lv1_MouseDoubleClick reads it at click time, so it
                // always reflects the current selection.
                lvSelection1 = new ListView.SelectedIndexCollection(lv1);
                // The menu-class names decide the columns from index 12 on. They also decide the
                // size and order of every data1 menu array built in Get, and the menu columns of
                // the print and export, so all of these stay aligned only while this list is
                // unchanged after construction.
                subItemClassList = sys.GetBunruiClassList();
                // Column numbering continues at 12 so that lvWidth looks up keys CL1-12, CL1-13
                // and so on for the menu columns.
                int n = 12;
                foreach (var item1 in subItemClassList)
                {
                    lv1.Columns.Add(v6.vbStrNarrow(item1), lvWidth(1, n), HorizontalAlignment.Right);
                    n++;
                }
                lv1.Visible = true;

                //新規顧客来店動機
                //---------------------------------
                lv2.Columns.Clear();
                lv2.FullRowSelect = true;
                lv2.HideSelection = false;
                lv2.GridLines = true;
                lv2.Sorting = SortOrder.None;
                lv2.View = View.Details;
                lv2.MultiSelect = true; //複数須選択の可否
                lv2.VirtualMode = false;
                lv2.Columns.Add("来店動機", lvWidth(2, 0), HorizontalAlignment.Left);
                lv2.Columns.Add("客数", lvWidth(2, 1), HorizontalAlignment.Right);
                lv2.Columns.Add("技術売上", lvWidth(2, 2), HorizontalAlignment.Right);
                lv2.Columns.Add("客単価", lvWidth(2, 3), HorizontalAlignment.Right);
                lv2.Visible = true;

                //リピート率
                //---------------------------------
                lv3.Columns.Clear();
                lv3.FullRowSelect = true;
                lv3.HideSelection = false;
                lv3.GridLines = true;
                lv3.Sorting = SortOrder.None;
                lv3.View = View.Details;
                lv3.MultiSelect = true; //複数須選択の可否
                lv3.VirtualMode = false;
                lv3.Columns.Add("スタッフ名", lvWidth(3, 0), HorizontalAlignment.Left);
                lv3.Columns.Add("区", lvWidth(3, 1), HorizontalAlignment.Left);
                int m = 2;
                // One column per month offset, from GetStartMonth up to Period inclusive, after
                // the name and label columns. With a start of 1 and a period of 6 this adds six
                // columns, at positions 2–7, headed 1 to 6 ｹ月.
                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                {
                    lv3.Columns.Add(i + "ｹ月", lvWidth(3, m), HorizontalAlignment.Right);
                    m++;
                }
                // Same live-selection wrapper as for lv1; lv3_MouseDoubleClick uses it to pick a
                // row of data3Prn.
                lvSelection3 = new ListView.SelectedIndexCollection(lv3);
                lv3.Visible = true;

                //流入区分
                //---------------------------------
                lv4.Columns.Clear();
                lv4.FullRowSelect = true;
                lv4.HideSelection = false;
                lv4.GridLines = true;
                lv4.Sorting = SortOrder.None;
                lv4.View = View.Details;
                lv4.MultiSelect = true; //複数須選択の可否
                lv4.VirtualMode = false;
                lv4.Columns.Add("売区", lvWidth(4, 0), HorizontalAlignment.Left);
                lv4.Columns.Add("金額(税込)", lvWidth(4, 1), HorizontalAlignment.Right);
                lv4.Visible = true;

                // Places the progress bar and status label for the overlay's current size before
                // the first paint.
                wndResize();

                Cursor = Cursors.Default;
            }
            catch
            {
            }
        }

        /// <summary>
        /// Copies every argument into a new Header. free is not a parameter; it always comes from
        /// sf.Free(staff). Get calls this twice per slip, first with zero amounts and an empty
        /// detail list, then with the computed amounts and the real details.
        /// </summary>
        public Header SetHeader(String index,
                    String code, String date, cs3_Tks.Tks tks, string section, cs3_Staff.Staff staff, String helpstaff, int genkinInt, String uriClass, String worktime1_h, String worktime1_m, String worktime2_h, String worktime2_m, String worktime,
                    int taxmodeInt, Decimal mintotal, Decimal nebiki1, Decimal tax, Decimal nebiki2, Decimal total, Decimal techZeikomi, Decimal otherZeikomi, Decimal tech, Decimal other, List<Sub> sub)
        {
            Header header = new Header();
            header.index = index;
            header.code = code;
            header.date = date;
            header.y = "";
            header.m = "";
            // y and m are filled only when isDate accepts the string; otherwise both stay empty.
            // The fixed positions expect a four-digit year at 0–3 and a two-digit month at 5–6.
            if (v6.isDate(date) == true)
            {
                header.y = v6.intValue(date.Substring(0, 4)).ToString();
                // Running the month through intValue and back to text drops the leading zero, so a
                // month written as 04 is stored as "4".
                header.m = v6.intValue(date.Substring(5, 2)).ToString();
            }
            header.tks = tks;
            header.section = section;
            header.staff = staff;
            header.free = sf.Free(staff);
            header.helpstaff = helpstaff;
            header.genkinInt = genkinInt;
            header.uriClass = uriClass;
            header.WorkTime1_h = worktime1_h;
            header.WorkTime1_m = worktime1_m;
            header.WorkTime2_h = worktime2_h;
            header.WorkTime2_m = worktime2_m;
            header.WorkTime = worktime;
            header.taxmodeInt = taxmodeInt;
            header.minTotal = mintotal;
            header.nebiki1 = nebiki1;
            header.tax = tax;
            header.nebiki2 = nebiki2;
            header.total = total;
            header.sub = sub;
            header.techZeikomi = techZeikomi;
            header.otherZeikomi = otherZeikomi;
            header.tech = tech;
            header.other = other;
            return header;
        }

        /// <summary>
        /// Builds one detail line that carries a copy of its slip's header fields. Unlike
        /// SetHeader, staff is passed through sf.Set, and free is taken from sf.Free(staff).
        /// GetSubs passes 0 for the four tax-inclusive and tax-exclusive price fields, so those
        /// fields hold 0 for lines read in this form.
        /// </summary>
        public Sub SetSub(String code, String date, cs3_Tks.Tks tks, String section, cs3_Staff.Staff staff, Boolean free, String helpstaff, int genkinInt, String uriClass,
                    String worktime1_h, String worktime1_m, String worktime2_h, String worktime2_m, String worktime,
                    String index, cs3_Item.Item item, cs3_ItemClass1.ItemClass1 itemclass1, cs3_ItemClass2.ItemClass2 itemclass2, int flagInt, int zeiKubunInt, Boolean pKubun, String p, int warimodeInt, decimal wariper, String pointriyou1, String pointriyou2, String unit, Decimal inputTanka, Decimal inputKingaku, Decimal zeikomiTanka, Decimal zeikomiKingaku, Decimal zeinukiTanka, Decimal zeinukiKingaku)
        {
            Sub sub = new Sub();
            sub.code = code;
            sub.date = date;
            sub.y = "";
            sub.m = "";
            // Same date rule as SetHeader: y and m are filled only for a value that isDate
            // accepts, otherwise both stay empty.
            if (v6.isDate(date) == true)
            {
                sub.y = v6.intValue(date.Substring(0, 4)).ToString();
                sub.m = v6.intValue(date.Substring(5, 2)).ToString();
            }
            sub.tks = tks;
            sub.section = section;
            sub.staff = sf.Set(staff);
            sub.free = sf.Free(staff);
            sub.helpstaff = helpstaff;
            sub.genkinInt = genkinInt;
            sub.uriClass = uriClass;
            sub.WorkTime1_h = worktime1_h;
            sub.WorkTime1_m = worktime1_m;
            sub.WorkTime2_h = worktime2_h;
            sub.WorkTime2_m = worktime2_m;
            sub.WorkTime = worktime;
            sub.index = index;
            sub.item = item;
            sub.itemClass1 = itemclass1;
            sub.itemClass2 = itemclass2;
            sub.flagInt = flagInt;
            sub.zeiKubunInt = zeiKubunInt;
            sub.pKubun = pKubun;
            sub.p = p;
            sub.warimodeInt = warimodeInt;
            sub.wariper = wariper;
            sub.pointriyou1 = pointriyou1;
            sub.pointriyou2 = pointriyou2;
            sub.unit = unit;
            sub.inputTanka = inputTanka;
            sub.inputKingaku = inputKingaku;
            sub.zeikomiTanka = zeikomiTanka;
            sub.zeikomiKingaku = zeikomiKingaku;
            sub.zeinukiTanka = zeinukiTanka;
            sub.zeinukiKingaku = zeinukiKingaku;
            return sub;
        }

        /// <summary>
        /// Payment kind of a slip: 1 cash, 2 on account, 3 credit. The genkin properties cast the
        /// raw number without any check, and Get sends every value other than 2 and 3 to the cash
        /// bucket.
        /// </summary>
        public enum GENKIN : int
        {
            GENKIN = 1,
            URIKAKE = 2,
            CREDIT = 3
        };

        /// <summary>
        /// Tax handling: 1 tax added on top (exclusive), 2 tax included, 3 not taxed. Each property
        /// that reads it maps unknown numbers to its own fallback.
        /// </summary>
        public enum TAXMODE : int
        {
            SOTO = 1,
            KOMI = 2,
            HIKAZEI = 3
        };

        /// <summary>
        /// Kind of detail line: 1 normal item, 2 discount line, 3 point use. Only WARIBIKI changes
        /// how Get computes amounts.
        /// </summary>
        public enum ITEMFLAG : int
        {
            NORMAL = 1,
            WARIBIKI = 2,
            POINTUSE = 3
        };

        /// <summary>
        /// One sales slip from Uri_Main together with its detail lines. The tech, other,
        /// techZeikomi and otherZeikomi totals are computed in Get, not read from the table.
        /// </summary>
        public class Header
        {
            public String index { get; set; }
            public String code { get; set; }

            public String date { get; set; }

            public String y { get; set; }

            public String m { get; set; }

            public cs3_Tks.Tks tks { get; set; }

            public String section { get; set; }

            public cs3_Staff.Staff staff { get; set; }

            public Boolean free { get; set; }

            public String helpstaff { get; set; }

            public int genkinInt { get; set; }

            /// <summary>
            /// A plain cast in both directions, so a stored 0 or 9 comes back as an unnamed GENKIN
            /// value instead of failing.
            /// </summary>
            public GENKIN genkin
            {
                get
                {
                    return (GENKIN)genkinInt;
                }
                set
                {
                    genkinInt = (int)value;
                }
            }

            public String uriClass { get; set; }

            public String WorkTime1_h { get; set; }

            public String WorkTime1_m { get; set; }

            public String WorkTime2_h { get; set; }

            public String WorkTime2_m { get; set; }

            public String WorkTime { get; set; }

            public int taxmodeInt { get; set; }

            /// <summary>
            /// Only 1 and 2 are passed through. Any other raw value, including 3 (not taxed) and 0,
            /// reads back as KOMI, so Get treats such a slip as tax-inclusive.
            /// </summary>
            public TAXMODE taxmode
            {
                get
                {
                    TAXMODE m = TAXMODE.KOMI;
                    switch (taxmodeInt)
                    {
                        case 1:
                        case 2:
                            m = (TAXMODE)taxmodeInt;
                            break;
                    }
                    return m;
                }
                set
                {
                    taxmodeInt = (int)value;
                }
            }

            public Decimal minTotal { get; set; }

            public Decimal nebiki1 { get; set; }

            public Decimal tax { get; set; }

            public Decimal nebiki2 { get; set; }

            public Decimal total { get; set; }

            public Decimal techZeikomi { get; set; }

            public Decimal otherZeikomi { get; set; }

            public Decimal tech { get; set; }
            
            public Decimal other { get; set; }

            public List<Sub> sub { get; set; }
        }

        /// <summary>
        /// One detail line from Uri_Sub, linked to its slip by RefIndex, with the header fields
        /// copied in by SetSub so the line can be used on its own.
        /// </summary>
        public class Sub
        {
            public String code { get; set; }

            public String date { get; set; }

            public String y { get; set; }

            public String m { get; set; }

            public cs3_Tks.Tks tks { get; set; }

            public String section { get; set; }

            public cs3_Staff.Staff staff { get; set; }

            public Boolean free { get; set; }

            public String helpstaff { get; set; }

            public int genkinInt { get; set; }

            public GENKIN genkin
            {
                get
                {
                    return (GENKIN)genkinInt;
                }
                set
                {
                    genkinInt = (int)value;
                }
            }

            public String uriClass { get; set; }

            public String WorkTime1_h { get; set; }

            public String WorkTime1_m { get; set; }

            public String WorkTime2_h { get; set; }

            public String WorkTime2_m { get; set; }

            public String WorkTime { get; set; }

            public String index { get; set; }

            public cs3_Item.Item item { get; set; }

            public cs3_ItemClass1.ItemClass1 itemClass1 { get; set; }

            public cs3_ItemClass2.ItemClass2 itemClass2 { get; set; }

            public int flagInt { get; set; }

            /// <summary>
            /// Only 2 (discount) and 3 (point use) are passed through; every other raw value,
            /// including 0 from an empty column, reads as NORMAL.
            /// </summary>
            public ITEMFLAG flag
            {
                get
                {
                    ITEMFLAG m = ITEMFLAG.NORMAL;
                    switch (flagInt)
                    {
                        case 2:
                        case 3:
                            m = (ITEMFLAG)flagInt;
                            break;
                    }
                    return m;
                }
                set
                {
                    flagInt = (int)value;
                }
            }

            public int zeiKubunInt { get; set; }

            /// <summary>
            /// Values 1–3 are passed through; any other value reads as KOMI. The Get branches test
            /// only SOTO and KOMI, so a HIKAZEI line keeps its entered amount unchanged in both
            /// branches.
            /// </summary>
            public TAXMODE zeiKubn
            {
                get
                {
                    TAXMODE m = TAXMODE.KOMI;
                    switch (zeiKubunInt)
                    {
                        case 1:
                        case 2:
                        case 3:
                            m = (TAXMODE)zeiKubunInt;
                            break;
                    }
                    return m;
                }
                set
                {
                    zeiKubunInt = (int)value;
                }
            }

            public Boolean pKubun { get; set; }

            public String p { get; set; }

            public int warimodeInt { get; set; }

            /// <summary>
            /// Only 1 maps to SOTO; every other value, including 3, reads as KOMI.
            /// </summary>
            public TAXMODE warimode
            {
                get
                {
                    TAXMODE m = TAXMODE.KOMI;
                    switch (warimodeInt)
                    {
                        case 1:
                            m = TAXMODE.SOTO;
                            break;
                    }
                    return m;
                }
                set
                {
                    warimodeInt = (int)value;
                }
            }

            public decimal wariper { get; set; }

            public String pointriyou1 { get; set; }

            public String pointriyou2 { get; set; }

            public String unit { get; set; }

            public Decimal inputTanka { get; set; }

            public Decimal inputKingaku { get; set; }

            public Decimal zeikomiTanka { get; set; }

            public Decimal zeikomiKingaku { get; set; }

            public Decimal zeinukiTanka { get; set; }

            public Decimal zeinukiKingaku { get; set; }
        }

        /// <summary>
        /// Base key under which the window bounds, splitter percentages, font settings and column
        /// widths (CL&lt;list&gt;-&lt;column&gt;) are read with _getini and written with _putini.
        /// </summary>
        private const string regKey = "SOFTWARE\\MITEBEX\\HM6\\CUSTOM\\CS3WNDMAIN\\VIEW";
        private _900VB6LIKEMODULES._900_VB6Modules v6;
        private _020_mdb db = _020_mdb.Instance();
        private cs3_wndMainSubClass sub = new cs3_wndMainSubClass();
        private _500PRNMODULES._500_Prn pb = new _500PRNMODULES._500_Prn();
        private cs3_Motive mv = new cs3_Motive();
        private cs3_Tks ks = new cs3_Tks();
        private cs3_Staff sf = new cs3_Staff();
        private cs3_Item im = new cs3_Item();
        private cs3_ItemClass1 ic1 = new cs3_ItemClass1();
        private cs3_ItemClass2 ic2 = new cs3_ItemClass2();
        private cs3_System sys = new cs3_System();
        private sxPrintDocument pd = new sxPrintDocument();
        /// <summary>
        /// Current list-view font size. It is set from the stored value in the constructor and by
        /// the size buttons, and written back by setSizeAndPosition.
        /// </summary>
        private int fontSize = 0;
        /// <summary>
        /// True means bold. It is stored inverted by setSizeAndPosition and read inverted in the
        /// constructor.
        /// </summary>
        private Boolean fontBold = false;
        /// <summary>
        /// Set by functionMenu(9) when the user confirms stopping while the overlay is shown.
        /// dbOpen checks it only after Get has returned and then closes the window.
        /// </summary>
        private Boolean stopFlag = false;
        /// <summary>
        /// Closed from WndClosing, so closing this window also closes the window that opened it.
        /// </summary>
        private cs3_wndMain ownerwnd = null;

        /// <summary>
        /// The date range and staff name this window summarises. It is also passed to new windows
        /// opened with F6 or by a double-click.
        /// </summary>
        private cs3_wndMainSubClass.CONDITIONS sd = new cs3_wndMainSubClass.CONDITIONS();
        /// <summary>
        /// Menu-class names in display order. A detail line that matches none of the entries before
        /// the last one is counted under the last entry.
        /// </summary>
        private List<string> subItemClassList;
        /// <summary>
        /// Per-staff rows for lv1, followed by a blank row and a 【TOTAL】 row once Get has finished.
        /// </summary>
        private List<cs3_wndMainSubClass.DType1> data1;
        /// <summary>
        /// Visit-motive rows for lv2, ordered by customer count, with the no-motive bucket and a
        /// 【TOTAL】 row at the end.
        /// </summary>
        private List<cs3_wndMainSubClass.DType2> data2;
        /// <summary>
        /// Per-staff repeat counters indexed by month offset. Get later rebuilds it in sortIndex
        /// order with a total row.
        /// </summary>
        private List<cs3_wndMainSubClass.DType3> data3;
        /// <summary>
        /// Display form of data3, with several rows per staff (one per counter kind) followed by a
        /// blank row. lv3, the print and export mode 3 read this list, not data3.
        /// </summary>
        private List<cs3_wndMainSubClass.DType3> data3Prn;
        /// <summary>
        /// Slip totals by payment kind. Get starts it with three buckets whose positions 0, 1 and 2
        /// are used directly, then removes empty buckets and adds a 【計】 sum row.
        /// </summary>
        private List<cs3_wndMainSubClass.DType4> data4;
        private ListView.SelectedIndexCollection lvSelection1;
        private ListView.SelectedIndexCollection lvSelection3;
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Date windows for one month offset. Get fills adate1/adate2 with the month reached by
        /// stepping back i months from the first date, and bdate1 with the start of the month i − 1
        /// steps back, while bdate2 stays the end date. tksBuffer records customer codes already
        /// counted for that offset.
        /// </summary>
        public struct rdate
        {
            public String adate1;
            public String adate2;
            public String bdate1;
            public String bdate2;
            public String tksBuffer;
        }

        /// <summary>
        /// 集計
        /// </summary>
        /// <param name="d1">日付1</param>
        /// <param name="d2">日付2</param>
        /// <param name="scname">スタッフ名</param>
        /// <param name="pb">プログレスバー</param>
        /// <param name="tkslist">顧客リスト</param>
        /// <param name="stafflist">スタッフリスト</param>
        /// <param name="itemlist">商品名リスト</param>
        /// <param name="ic1list">商品大分類リスト</param>
        /// <param name="ic2list">商品小分類リスト</param>
        /// <param name="mvlist">来店動機リスト</param>
        /// <returns>List<Header></returns>
        public List<Header> Get(String d1, String d2, String scname, ProgressBar pb, List<cs3_Tks.Tks> tkslist, List<cs3_Staff.Staff> stafflist, List<cs3_Item.Item> itemList, List<cs3_ItemClass1.ItemClass1> ic1list, List<cs3_ItemClass2.ItemClass2> ic2list, List<cs3_Motive.Motive> mvlist)
        {
            // Runs the whole aggregation in one pass over the slips, then reshapes data1–data4
            // into their display forms; the returned list holds every slip that passed the staff
            // filter. The progress bar may be null; every use of it is guarded.
            List<Header> mlist = new List<Header>();

            data1 = new List<cs3_wndMainSubClass.DType1>();

            data2 = new List<cs3_wndMainSubClass.DType2>();
            // Bucket for new customers whose record has no motive code. It is kept outside data2
            // and appended after the sort, so it always sits below the named motives.
            cs3_wndMainSubClass.DType2 dt2 = sub.dtype2_init("*", "(なし)");

            data3 = new List<cs3_wndMainSubClass.DType3>();

            data3Prn = new List<cs3_wndMainSubClass.DType3>();

            // The order of these three Adds fixes the indexes used later: 0 cash, 1 on account, 2
            // credit. Nothing may reorder data4 before the slip loop ends.
            data4 = new List<cs3_wndMainSubClass.DType4>();
            data4.Add(sub.dtype4_init("現金"));
            data4.Add(sub.dtype4_init("掛売"));
            data4.Add(sub.dtype4_init("信販"));

            if (pb != null)
            {
                pb.Visible = false;
                pb.Refresh();
            }

            // checkDate1 becomes the lower bound of the query. It is moved back a year so that
            // repeat counting can see visits before the requested range, while d1 and d2 still
            // bound the sales tables.
            String checkDate1 = d1;
            String checkDate2 = d2;

            _900VB6LIKEMODULES._900_VB6Modules.YMD ymdTmp;
            ymdTmp = v6.GetYMD(d1); //リピート計算用
            // If the first date cannot be parsed, checkDate1 stays equal to d1 and no earlier
            // months are loaded.
            if (ymdTmp.enabled == true) //リピート率は12ヶ月前のデータから取得
            {
                // Steps the month back twelve times with a year borrow. Starting from month 3 of a
                // year, the loop ends at month 3 of the previous year, and checkDate1 becomes day
                // 1 of that month.
                for (int i = 0; i < 12; i++)
                {
                    ymdTmp.m--;
                    if (ymdTmp.m < 1)
                    {
                        ymdTmp.m = 12;
                        ymdTmp.y--;
                    }
                }
                checkDate1 = v6.getYYMMDD(ymdTmp.y, ymdTmp.m, 1);
            }

            // Indexed directly by month offset, so every offset used by GetStartMonth and Period
            // must be below 36; the same size is passed to dtype3_init for the per-staff counters.
            rdate[] rdate = new rdate[36];
            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
            {
                rdate[i].adate1 = d1;
                rdate[i].adate2 = d2;
                rdate[i].bdate1 = d1;
                rdate[i].bdate2 = d2;
                rdate[i].tksBuffer = "";
                Int32 yy = 0;
                Int32 mm = 0;
                // yy and mm are reset from d1 for every offset, and the inner loop steps back i
                // months. Offset 0 never enters the loop, so its window stays d1..d2.
                db.V6.getMonthGatsudo(d1, "31", ref yy, ref mm);
                for (int j = 0; j < i; j++)
                {
                    mm--;
                    if (mm < 1)
                    {
                        mm = 12;
                        yy--;
                    }
                    // Called on every step of the loop, so only the call made on the last step, i
                    // months back, decides the window that remains. For offset 3 with mm starting
                    // at 5 the steps go 4, 3, 2, leaving the window for month 2.
                    db.V6.getMonthDay(yy, mm, "31", ref rdate[i].adate1, ref rdate[i].adate2);
                }
                db.V6.getMonthGatsudo(d1, "31", ref yy, ref mm);
                // The second walk stops one month earlier (i − 1 steps) and updates only bdate1.
                // For offsets 0 and 1 the loop never runs, so bdate1 stays d1.
                for (int j = 0; j < i - 1; j++)
                {
                    mm--;
                    if (mm < 1)
                    {
                        mm = 12;
                        yy--;
                    }
                    String tmp = "";
                    db.V6.getMonthDay(yy, mm, "31", ref rdate[i].bdate1, ref tmp);
                }
            }


            // Splits the class-1 list into the technical group and the retail group. Each detail
            // line is placed by GetClassEnabled against these two lists; a line in neither group
            // only counts when it is a negative amount in NebikiMode.
            List<cs3_ItemClass1.ItemClass1> dictGijyutsu = sys.GetGijyutsuClassList(sys.GetGijyutuClass(), ic1list);
            List<cs3_ItemClass1.ItemClass1> dictTenpan = sys.GetGijyutsuClassList(sys.GetTenpanClass(), ic1list);

            // Any exception inside the read and aggregation is caught at the end of Get and shown
            // in a message box. Whatever was collected up to that point is still post-processed
            // and displayed.
            try
            {
                using (DataTable dt = new DataTable())
                {
                    using (OleDbCommand cmd = db.Cn.CreateCommand())
                    {
                        using (OleDbDataAdapter adapter = new OleDbDataAdapter(cmd))
                        {
                            using (DataTable dtSub = new DataTable())
                            {
                                using (OleDbCommand cmdSub = db.Cn.CreateCommand())
                                {
                                    using (OleDbDataAdapter adapterSub = new OleDbDataAdapter(cmdSub))
                                    {
                                        using (DataTable dtAll = new DataTable())
                                        {
                                            using (OleDbCommand cmd2 = db.Cn.CreateCommand())
                                            {
                                                using (OleDbDataAdapter adapter2 = new OleDbDataAdapter(cmd2))
                                                {
                                                    // Every slip, with no date or index filter. The
                                                    // first-visit tests below look up a customer's full
                                                    // history here, including visits outside the loaded
                                                    // range.
                                                    cmd2.CommandText = "SELECT * FROM [Uri_Main] ORDER BY [Index]";
                                                    adapter2.Fill(dtAll);

                                                    // The ? placeholders are positional in OleDb, so
                                                    // parameters must be added in the same order as the
                                                    // placeholders appear. An empty date adds neither
                                                    // the condition nor its parameter, keeping the two
                                                    // in step.
                                                    String wh = "[Index]<>'*'";
                                                    if (checkDate1.Length > 0)
                                                    {
                                                        wh += " AND [Date]>=?";
                                                        cmd.Parameters.AddWithValue("@date1", checkDate1);
                                                    }
                                                    if (checkDate2.Length > 0)
                                                    {
                                                        wh += " AND [Date]<=?";
                                                        cmd.Parameters.AddWithValue("@date2", checkDate2);
                                                    }

                                                    // Rows come back ordered by date then index, so for
                                                    // each offset the first slip of a customer in a
                                                    // window is the earliest one; tksBuffer ignores that
                                                    // customer's later slips in the same window.
                                                    cmd.CommandText = "SELECT * FROM [Uri_Main] WHERE " + wh + " ORDER BY[Date],[Index]";
                                                    adapter.Fill(dt);

                                                    // The bar's range is the number of slips to process;
                                                    // the guarded increment in the loop keeps Value from
                                                    // going past Maximum.
                                                    if (pb != null)
                                                    {
                                                        pb.Minimum = 0;
                                                        pb.Maximum = dt.Rows.Count;
                                                        pb.Value = 0;
                                                        pb.Visible = true;
                                                    }

                                                    // Loads every detail line at once; GetSubs then
                                                    // filters this table in memory for each slip.
                                                    cmdSub.CommandText = "SELECT * FROM [Uri_Sub] ORDER BY [Index]";
                                                    adapterSub.Fill(dtSub);

                                                    foreach (DataRow r in dt.Rows)
                                                    {
                                                        if (pb != null)
                                                        {
                                                            if (pb.Value < pb.Maximum)
                                                            {
                                                                pb.Value++;
                                                                pb.Refresh();
                                                            }
                                                        }

                                                        // Lets the overlay repaint and handles clicks such
                                                        // as the stop button during the loop. The resulting
                                                        // stopFlag is acted on by dbOpen only after Get
                                                        // returns.
                                                        Application.DoEvents();

                                                        // A Tax column whose text has no "(" marks the slip
                                                        // as tax-exclusive (SOTO); text with "(" keeps it
                                                        // tax-inclusive (KOMI).
                                                        int taxMode = (int)TAXMODE.KOMI; //2=内税 1=外税
                                                        if (v6.srTrim(r["Tax"]).Contains("(") == false) //先行の「税抜定あり」の場合も外税
                                                        {
                                                            taxMode = (int)TAXMODE.SOTO;
                                                        }
                                                        // First pass of the header: the four computed
                                                        // amounts start at 0 and the detail list is empty.
                                                        // Customer and staff objects come from ks.Find and
                                                        // sf.Find on the code columns.
                                                        Header tmpheader = SetHeader(v6.srTrim(r["Index"]), v6.srTrim(r["Code"]), v6.srTrim(r["Date"]), ks.Find(v6.srTrim(r["TksCode"]), tkslist), v6.srTrim(r["SectionCode"]), sf.Find(v6.srTrim(r["StaffCode"]), stafflist), v6.srTrim(r["HelpStaff"]), v6.intValue(v6.srTrim(r["Genkin"])), v6.srTrim(r["UriClass"]), v6.srTrim(r["WorkTime1_h"]), v6.srTrim(r["WorkTime1_m"]), v6.srTrim(r["WorkTime2_h"]), v6.srTrim(r["WorkTime2_m"]), v6.srTrim(r["WorkTime"]), taxMode, v6.decimalValue(v6.srTrim(r["MinTotal"])), v6.decimalValue(v6.srTrim(r["Nebiki1"])), v6.decimalValue(v6.srTrim(r["Tax"])), v6.decimalValue(v6.srTrim(r["Nebiki2"])), v6.decimalValue(v6.srTrim(r["Total"])), 0, 0, 0, 0, new List<Sub>());

                                                        // An empty scname accepts every slip. Otherwise only
                                                        // slips whose staff name equals scname exactly are
                                                        // processed; the rest are skipped entirely,
                                                        // including for repeat counts.
                                                        Boolean insertFlag = true;
                                                        if (scname.Length > 0)
                                                        {
                                                            if (scname.Equals(sf.GetName(tmpheader.staff)) == false)
                                                            {
                                                                insertFlag = false;
                                                            }
                                                        }

                                                        if (insertFlag == true)
                                                        {
                                                            //まず、その伝票に紐づく明細行をかき集めて、Sub型のリストを作ります。
                                                            List<Sub> subs = GetSubs(r, dtSub, tmpheader, stafflist, itemList, ic1list, ic2list);

                                                            // The slip's stored Total is kept before the
                                                            // recalculation, because the payment-kind table adds
                                                            // the whole slip total, not the technical sales.
                                                            Decimal tmp_total = tmpheader.total;
                                                            tmpheader.techZeikomi = 0;
                                                            tmpheader.tech = 0;

                                                            tmpheader.otherZeikomi = 0; //技術以外系総額
                                                            tmpheader.other = 0;

                                                            // In a tax-inclusive slip the totals are built from
                                                            // tax-inclusive line amounts first, and the
                                                            // tax-exclusive figures are derived at the end.
                                                            if (tmpheader.taxmode == TAXMODE.KOMI)
                                                            {
                                                                //大分類が実質店販のもの以外合算して、
                                                                //tmpheader.techを割り出します。
                                                                foreach (Sub item in subs)
                                                                {
                                                                    Decimal tmpKingaku = item.inputKingaku;

                                                                    // A tax-exclusive line inside a tax-inclusive slip
                                                                    // is grossed up and rounded down. With a factor of
                                                                    // 1.1, a line of 1,000 becomes Floor(1,100.0) =
                                                                    // 1,100.
                                                                    if (item.zeiKubn == TAXMODE.SOTO)
                                                                    {
                                                                        tmpKingaku = Math.Floor(item.inputKingaku * sys.taxPar(tmpheader.date));
                                                                    }

                                                                    //割引き時
                                                                    if (item.flag == ITEMFLAG.WARIBIKI)
                                                                    {
                                                                        // A discount line ignores its own amount and uses
                                                                        // the slip's discounts instead: the grossed-up
                                                                        // nebiki1 plus nebiki2, negated. With nebiki1 = 500,
                                                                        // nebiki2 = 100 and a factor of 1.1 this gives −(550
                                                                        // + 100) = −650.
                                                                        tmpKingaku = (Math.Floor(tmpheader.nebiki1 * sys.taxPar(tmpheader.date)) + tmpheader.nebiki2) * -1;
                                                                    }

                                                                    // Technical classes are tested first, so a class
                                                                    // listed in both groups counts as technical. Lines
                                                                    // in neither group are dropped, except negative
                                                                    // amounts when NebikiMode is on, which reduce
                                                                    // technical sales.
                                                                    if (sys.GetClassEnabled(item.itemClass1.code, dictGijyutsu))
                                                                    {
                                                                        tmpheader.techZeikomi += tmpKingaku;
                                                                    }
                                                                    else if (sys.GetClassEnabled(item.itemClass1.code, dictTenpan))
                                                                    {
                                                                        tmpheader.otherZeikomi += tmpKingaku;
                                                                    }
                                                                    else if (tmpKingaku < 0 && sys.NebikiMode())
                                                                    {
                                                                        tmpheader.techZeikomi += tmpKingaku;
                                                                    }
                                                                }

                                                                // Tax-exclusive totals are derived by dividing and
                                                                // rounding up. With a factor of 1.1: 1,100 gives
                                                                // 1,000 and 1,000 gives Ceiling(909.09…) = 910.
                                                                tmpheader.tech = Math.Ceiling(tmpheader.techZeikomi / sys.taxPar(tmpheader.date));
                                                                tmpheader.other = Math.Ceiling(tmpheader.otherZeikomi / sys.taxPar(tmpheader.date));
                                                            }
                                                            else
                                                            {
                                                                //大分類が実質店販のもの以外合算して、
                                                                //tmpheader.techを割り出します。
                                                                foreach (Sub item in subs)
                                                                {
                                                                    // Mirror of the inclusive branch: lines are brought
                                                                    // to tax-exclusive amounts first and the
                                                                    // tax-inclusive totals are derived afterwards.
                                                                    Decimal tmpKingaku = item.inputKingaku;

                                                                    if (item.zeiKubn == TAXMODE.KOMI)
                                                                    {
                                                                        // A tax-inclusive line inside a tax-exclusive slip
                                                                        // is divided by the factor and rounded up, so 1,100
                                                                        // with a factor of 1.1 becomes 1,000.
                                                                        tmpKingaku = Math.Ceiling(item.inputKingaku / sys.taxPar(tmpheader.date));
                                                                    }

                                                                    //割引き時
                                                                    if (item.flag == ITEMFLAG.WARIBIKI)
                                                                    {
                                                                        // Same discount value as in the inclusive branch:
                                                                        // the grossed-up nebiki1 plus nebiki2, negated. It
                                                                        // is added to tech without conversion.
                                                                        tmpKingaku = (Math.Floor(tmpheader.nebiki1 * sys.taxPar(tmpheader.date)) + tmpheader.nebiki2) * -1;
                                                                    }

                                                                    if (sys.GetClassEnabled(item.itemClass1.code, dictGijyutsu))
                                                                    {
                                                                        tmpheader.tech += tmpKingaku;
                                                                    }
                                                                    else if (sys.GetClassEnabled(item.itemClass1.code, dictTenpan))
                                                                    {
                                                                        tmpheader.other += tmpKingaku;
                                                                    }
                                                                    else if (tmpKingaku < 0 && sys.NebikiMode())
                                                                    {
                                                                        tmpheader.tech += tmpKingaku;
                                                                    }
                                                                }

                                                                // Tax-inclusive totals are derived by multiplying
                                                                // and rounding down, so a tech total of 910 with a
                                                                // factor of 1.1 gives Floor(1,001.0) = 1,001.
                                                                tmpheader.techZeikomi = Math.Floor(tmpheader.tech * sys.taxPar(tmpheader.date));
                                                                tmpheader.otherZeikomi = Math.Floor(tmpheader.other * sys.taxPar(tmpheader.date));
                                                            }

                                                            // Second pass of the header, now with the computed
                                                            // amounts and the detail lines. It builds a new
                                                            // Header, so every later step must read the
                                                            // reassigned tmpheader.
                                                            tmpheader = SetHeader(tmpheader.index, tmpheader.code, tmpheader.date, tmpheader.tks, tmpheader.section, tmpheader.staff, tmpheader.helpstaff, tmpheader.genkinInt, tmpheader.uriClass, tmpheader.WorkTime1_h, tmpheader.WorkTime1_m, tmpheader.WorkTime2_h, tmpheader.WorkTime2_m, tmpheader.WorkTime, tmpheader.taxmodeInt, tmpheader.minTotal, tmpheader.nebiki1, tmpheader.tax, tmpheader.nebiki2, tmpheader.total, tmpheader.techZeikomi, tmpheader.otherZeikomi, tmpheader.tech, tmpheader.other, subs);

                                                            mlist.Add(tmpheader);

                                                            // Repeat counting uses every loaded slip, including
                                                            // the extra year before d1. Each offset only takes
                                                            // slips whose date falls inside its own adate
                                                            // window.
                                                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                                            {
                                                                // Dates are compared as strings, which orders them
                                                                // correctly only while both sides use the same
                                                                // fixed-width format.
                                                                if (rdate[i].adate1.CompareTo(tmpheader.date) <= 0 && rdate[i].adate2.CompareTo(tmpheader.date) >= 0)
                                                                {
                                                                    // Counts each customer once per offset. The brackets
                                                                    // and comma stop partial matches: code 1 is stored
                                                                    // as "[1]," and so is not found inside "[12],".
                                                                    if (rdate[i].tksBuffer.Contains("[" + tmpheader.tks.code + "],") == false)
                                                                    {
                                                                        rdate[i].tksBuffer += "[" + tmpheader.tks.code + "],";

                                                                        //リピート検索対象のスタッフが該当なかった場合、新規でスタッフ追加
                                                                        int indexTmp = -1;
                                                                        // Finds the staff's counter row, adding one when
                                                                        // none exists. The loop repeats the search after the
                                                                        // add. Matching uses Contains, so a staff name that
                                                                        // appears inside an earlier entry's name reuses that
                                                                        // entry.
                                                                        String tmpstaffname = sf.GetName(tmpheader.staff);
                                                                        while (indexTmp == -1)
                                                                        {
                                                                            for (int j = 0; j < data3.Count(); j++)
                                                                            {
                                                                                if (data3[j].name.Contains(tmpstaffname))
                                                                                {
                                                                                    indexTmp = j;
                                                                                    break;
                                                                                }
                                                                            }
                                                                            if (indexTmp == -1)
                                                                            {
                                                                                data3.Add(sub.dtype3_init(tmpheader.staff.code, tmpstaffname, "", 36));
                                                                            }
                                                                        }

                                                                        Boolean newFlag = true;
                                                                        // Only slips with positive technical sales are
                                                                        // classified; a retail-only slip is recorded in
                                                                        // tksBuffer but adds no count.
                                                                        if (tmpheader.tech > 0)
                                                                        {
                                                                            // The customer's full history from dtAll, oldest
                                                                            // first. The query is lazy, so each foreach over
                                                                            // bristdr below runs the filter and sort over dtAll
                                                                            // again.
                                                                            IOrderedEnumerable<DataRow> bristdr = dtAll.Select().Where(x => v6.srTrim(x["TksCode"]).Equals(tmpheader.tks.code)).OrderBy(p => p["Date"]);
                                                                            // Only the first, earliest row is inspected, because
                                                                            // both paths break. If it is dated the same day as
                                                                            // this slip, the slip is the customer's first visit
                                                                            // and newFlag stays true. If the history is empty,
                                                                            // newFlag also stays true.
                                                                            foreach (DataRow x in bristdr)
                                                                            {
                                                                                if (v6.srTrim(x["Date"]).Equals(tmpheader.date))
                                                                                {
                                                                                    break;
                                                                                }
                                                                                newFlag = false;
                                                                                break;
                                                                            }

                                                                            cs3_wndMainSubClass.DType3 data3x = data3[indexTmp];
                                                                            // The slip is a later visit. RegularMode decides
                                                                            // whether every later visit is counted as a regular
                                                                            // visit, or whether a customer's second visit is
                                                                            // counted apart as a repeat.
                                                                            if (newFlag == false)
                                                                            {
                                                                                //リピート率計算時に設定値がfalse=再処理、true=固定する
                                                                                if (sys.RegularMode())
                                                                                {
                                                                                    //リピート過去確固型
                                                                                    data3x.regularCount[i]++; //注意：repeatCoundでなく
                                                                                    // The result counter rises once if any visit by this
                                                                                    // customer, at any time in the history, falls within
                                                                                    // bdate1..bdate2; the break stops at the first such
                                                                                    // visit.
                                                                                    foreach (DataRow x in bristdr)
                                                                                    {
                                                                                        String tmpbeforedate = v6.srTrim(x["Date"]);
                                                                                        if (tmpbeforedate.CompareTo(rdate[i].bdate1) >= 0 && tmpbeforedate.CompareTo(rdate[i].bdate2) <= 0)
                                                                                        {
                                                                                            data3x.regularCountResult[i]++;
                                                                                            break;
                                                                                        }
                                                                                    }
                                                                                }
                                                                                else
                                                                                {
                                                                                    //リピート過去越流型
                                                                                    Boolean flag = false;
                                                                                    // Looks only at the second row of the history. If it
                                                                                    // is dated the same day as this slip, the slip is
                                                                                    // the customer's second visit and newFlag becomes
                                                                                    // true, which routes it to the repeat counters. With
                                                                                    // visits on days A < B < C, the slip on B counts as
                                                                                    // a repeat and the slip on C as regular.
                                                                                    foreach (DataRow x in bristdr)
                                                                                    {
                                                                                        if (flag)
                                                                                        {
                                                                                            if (v6.srTrim(x["Date"]).Equals(tmpheader.date) == false)
                                                                                            {
                                                                                                break;
                                                                                            }
                                                                                            newFlag = true;
                                                                                            break;
                                                                                        }
                                                                                        flag = true;
                                                                                    }

                                                                                    // Third and later visits in this mode go to the
                                                                                    // regular counters, exactly as every later visit
                                                                                    // does in RegularMode.
                                                                                    if (newFlag == false)
                                                                                    {
                                                                                        //過去指名
                                                                                        data3x.regularCount[i]++; //注意：repeatCoundでなく
                                                                                        foreach (DataRow x in bristdr)
                                                                                        {
                                                                                            String tmpbeforedate = v6.srTrim(x["Date"]);
                                                                                            if (tmpbeforedate.CompareTo(rdate[i].bdate1) >= 0 && tmpbeforedate.CompareTo(rdate[i].bdate2) <= 0)
                                                                                            {
                                                                                                data3x.regularCountResult[i]++;
                                                                                                break;
                                                                                            }
                                                                                        }
                                                                                    }
                                                                                    else
                                                                                    {
                                                                                        //通常リピート
                                                                                        data3x.repCount[i]++;
                                                                                        // Second visit: counted under repCount, with the
                                                                                        // same bdate1..bdate2 test for the result.
                                                                                        foreach (DataRow x in bristdr)
                                                                                        {
                                                                                            String tmpbeforedate = v6.srTrim(x["Date"]);
                                                                                            if (tmpbeforedate.CompareTo(rdate[i].bdate1) >= 0 && tmpbeforedate.CompareTo(rdate[i].bdate2) <= 0)
                                                                                            {
                                                                                                data3x.repCountResult[i]++;
                                                                                                break;
                                                                                            }
                                                                                        }
                                                                                    }
                                                                                }
                                                                            }
                                                                            else
                                                                            {
                                                                                //新規
                                                                                data3x.newCount[i]++;
                                                                                // First visit: counted under newCount. The result
                                                                                // rises if any visit by the customer falls within
                                                                                // bdate1..bdate2.
                                                                                foreach (DataRow x in bristdr)
                                                                                {
                                                                                    String tmpbeforedate = v6.srTrim(x["Date"]);
                                                                                    if (tmpbeforedate.CompareTo(rdate[i].bdate1) >= 0 && tmpbeforedate.CompareTo(rdate[i].bdate2) <= 0)
                                                                                    {
                                                                                        data3x.newCountResult[i]++;
                                                                                        break;
                                                                                    }
                                                                                }
                                                                            }

                                                                            // Stores the updated entry back into the list at its
                                                                            // index; the same read, change and store-back
                                                                            // pattern is used for the data1, data2 and data4
                                                                            // entries.
                                                                            data3[indexTmp] = data3x;
                                                                        }
                                                                    }
                                                                }
                                                            }

                                                            // Sales tables only take slips inside d1..d2. Slips
                                                            // from the extra year loaded for repeat counting
                                                            // stop here, and an empty bound is not checked.
                                                            Boolean ck1 = true; //売上実績対象か
                                                            Boolean newFlag2 = false; //新規対象か
                                                            if (d1.Length > 0)
                                                            {
                                                                if (d1.CompareTo(tmpheader.date) > 0)
                                                                {
                                                                    ck1 = false;
                                                                }
                                                            }
                                                            if (d2.Length > 0)
                                                            {
                                                                if (d2.CompareTo(tmpheader.date) < 0)
                                                                {
                                                                    ck1 = false;
                                                                }
                                                            }

                                                            if (ck1)
                                                            {
                                                                //売上実績・メニュー区分
                                                                //---------------------------------

                                                                int indexTmp = -1;
                                                                // Same find-or-add search as for the repeat rows,
                                                                // again matched by Contains on the staff name.
                                                                String tmpstaffname = sf.GetName(tmpheader.staff);
                                                                while (indexTmp == -1)
                                                                {
                                                                    for (int j = 0; j < data1.Count(); j++)
                                                                    {
                                                                        if (data1[j].name.Contains(tmpstaffname))
                                                                        {
                                                                            indexTmp = j;
                                                                            break;
                                                                        }
                                                                    }
                                                                    if (indexTmp == -1)
                                                                    {
                                                                        data1.Add(sub.dtype1_init(tmpheader.staff.code, tmpstaffname, "", subItemClassList));
                                                                    }
                                                                }

                                                                cs3_wndMainSubClass.DType1 fd1 = data1[indexTmp];
                                                                // The technical amounts are added even when they are
                                                                // zero or negative, but the customer counts below
                                                                // rise only for positive technical sales.
                                                                fd1.tech.amountIncludeTax += tmpheader.techZeikomi;
                                                                fd1.tech.amountExcludeTax += tmpheader.tech;

                                                                if (tmpheader.tech > 0) //0じゃデータカウントしない
                                                                {
                                                                    fd1.tech.count++; //売上客数は売上伝票数
                                                                    // A slip goes either to free or to nominated,
                                                                    // depending on the free flag set from sf.Free in
                                                                    // SetHeader.
                                                                    if (tmpheader.free)
                                                                    {
                                                                        fd1.free.amountIncludeTax += tmpheader.techZeikomi;
                                                                        fd1.free.amountExcludeTax += tmpheader.tech;
                                                                        fd1.free.count++; //フリー客数
                                                                    }
                                                                    else
                                                                    {
                                                                        fd1.nomi.amountIncludeTax += tmpheader.techZeikomi;
                                                                        fd1.nomi.amountExcludeTax += tmpheader.tech;
                                                                        fd1.nomi.count++; //指名客数
                                                                    }
                                                                    // New-customer test: the customer's earliest slip in
                                                                    // dtAll must be dated the same day as this slip.
                                                                    // Only the first row is inspected, because both
                                                                    // paths break; newFlag2 then allows the visit-motive
                                                                    // step.
                                                                    foreach (DataRow x in dtAll.Select().Where(x => v6.srTrim(x["TksCode"]).Equals(tmpheader.tks.code)).OrderBy(p => p["Date"]))
                                                                    {
                                                                        if (!v6.srTrim(x["Date"]).Equals(tmpheader.date))
                                                                        {
                                                                            break;
                                                                        }
                                                                        fd1.newCust.amountIncludeTax += tmpheader.techZeikomi;
                                                                        fd1.newCust.amountExcludeTax += tmpheader.tech;
                                                                        fd1.newCust.count++; //新規客数
                                                                        newFlag2 = true;
                                                                        break;
                                                                    }
                                                                }

                                                                // Retail sales are added for every slip in range,
                                                                // whatever its technical amount.
                                                                fd1.sale.amountIncludeTax += tmpheader.otherZeikomi;
                                                                fd1.sale.amountExcludeTax += tmpheader.other;

                                                                //メニュー区分
                                                                foreach (Sub item in tmpheader.sub)
                                                                {
                                                                    // Only technical detail lines are placed in a menu
                                                                    // class. Each such line adds one to its class, so a
                                                                    // slip with two lines in the same class adds 2.
                                                                    if (sys.GetClassEnabled(item.itemClass1.code, dictGijyutsu))
                                                                    {
                                                                        // Names are compared after vbStrNarrow, cutSpace and
                                                                        // ToUpper, so a class-2 name "Cut" and a list entry
                                                                        // "CUT" compare as equal text.
                                                                        String tmpItem = v6.cutSpace(v6.vbStrNarrow(item.item.name)).ToUpper();
                                                                        String tmpItemClass2 = v6.cutSpace(v6.vbStrNarrow(item.itemClass2.name)).ToUpper();

                                                                        int subIndex = -1;
                                                                        // The class-2 name is tried first and the item name
                                                                        // second, each against every entry except the last
                                                                        // one; the first entry contained in the name wins.
                                                                        for (int j = 0; j < subItemClassList.Count() - 1; j++)
                                                                        {
                                                                            String tmp = v6.cutSpace(v6.vbStrNarrow(subItemClassList[j])).ToUpper();
                                                                            if (tmpItemClass2.Contains(tmp))
                                                                            {
                                                                                subIndex = j;
                                                                                break;
                                                                            }
                                                                        }

                                                                        if (subIndex == -1)
                                                                        {
                                                                            for (int j = 0; j < subItemClassList.Count() - 1; j++)
                                                                            {
                                                                                String tmp = v6.cutSpace(v6.vbStrNarrow(subItemClassList[j])).ToUpper();
                                                                                if (tmpItem.Contains(tmp))
                                                                                {
                                                                                    subIndex = j;
                                                                                    break;
                                                                                }
                                                                            }

                                                                            //未分類客数を+1
                                                                            if (subIndex == -1)
                                                                            {
                                                                                // No match in either name sends the line to the last
                                                                                // entry of the list.
                                                                                subIndex = subItemClassList.Count() - 1;
                                                                            }
                                                                        }

                                                                        cs3_wndMainSubClass.DType1Sub tmpDType1 = fd1.menu[subIndex];
                                                                        tmpDType1.count++; //項目が含まれる客数をカウント、項目重複可
                                                                        fd1.menu[subIndex] = tmpDType1;
                                                                    }
                                                                }

                                                                data1[indexTmp] = fd1;

                                                                //新規客の来店動機
                                                                if (newFlag2)
                                                                {
                                                                    // Only new customers are counted here, with their
                                                                    // technical sales. A customer with a motive code
                                                                    // gets a data2 row keyed by that code; one without a
                                                                    // code goes to the separate no-motive bucket.
                                                                    if (tmpheader.tks.motive.code.Length > 0)
                                                                    {
                                                                        // Same find-or-add loop as for the staff rows, but
                                                                        // matched by Equals on the motive code.
                                                                        int indexTmp2 = -1;
                                                                        while (indexTmp2 == -1)
                                                                        {
                                                                            for (int j = 0; j < data2.Count(); j++)
                                                                            {
                                                                                if (data2[j].code.Equals(tmpheader.tks.motive.code))
                                                                                {
                                                                                    indexTmp2 = j;
                                                                                    break;
                                                                                }
                                                                            }
                                                                            if (indexTmp2 == -1)
                                                                            {
                                                                                data2.Add(sub.dtype2_init(tmpheader.tks.motive.code, tmpheader.tks.motive.name));
                                                                            }
                                                                        }
                                                                        cs3_wndMainSubClass.DType2 fd2 = data2[indexTmp2];
                                                                        fd2.c.amountIncludeTax += tmpheader.techZeikomi; //備忘 来店動機の分析・集計は、そもそも新規客のみ対象、売上は技術売上 
                                                                        fd2.c.amountExcludeTax += tmpheader.tech;
                                                                        fd2.c.count++;
                                                                        data2[indexTmp2] = fd2;
                                                                    }
                                                                    else
                                                                    {
                                                                        dt2.c.amountIncludeTax += tmpheader.techZeikomi; //備忘 来店動機の分析・集計は、そもそも新規客のみ対象、売上は技術売上 
                                                                        dt2.c.amountExcludeTax += tmpheader.tech;
                                                                        dt2.c.count++;
                                                                    }
                                                                }

                                                                //流入区分
                                                                switch (tmpheader.genkin)
                                                                {
                                                                    // Adds the slip's stored Total, saved in tmp_total
                                                                    // before the recalculation, to the bucket for its
                                                                    // payment kind. Index 1 is on account and index 2 is
                                                                    // credit.
                                                                    case GENKIN.URIKAKE:
                                                                        data4[1] = sub.dtype4_set(data4[1].name, data4[1].amount + tmp_total); //売上でなく、総額
                                                                        break;
                                                                    case GENKIN.CREDIT:
                                                                        data4[2] = sub.dtype4_set(data4[2].name, data4[2].amount + tmp_total); //売上でなく、総額
                                                                        break;
                                                                    // Cash and every unrecognised payment value land in
                                                                    // bucket 0.
                                                                    default:
                                                                        data4[0] = sub.dtype4_set(data4[0].name, data4[0].amount + tmp_total); //売上でなく、総額
                                                                        break;
                                                                }
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ess)
            {
                // The message is shown and Get continues with the post-processing, so a partial
                // result is still displayed and printed.
                MessageBox.Show("エラーが発生しました\n" + ess.Message);
            }

            // Rebuilds data1 in sortIndex order, accumulating every staff row into kei1 through
            // dtype1_add. When at least one staff row exists, a blank separator and the 【TOTAL】
            // row follow the staff rows.
            if (data1.Count() > 0)
            {
                List<cs3_wndMainSubClass.DType1> data1work = new List<cs3_wndMainSubClass.DType1>();
                foreach (var x in data1.OrderBy(p => p.sortIndex()).ToList())
                {
                    data1work.Add(x);
                }
                data1 = new List<cs3_wndMainSubClass.DType1>();

                String tmpSectionCode;
                Boolean tmpF;
                cs3_wndMainSubClass.DType1 kei1;

                tmpSectionCode = "";
                tmpF = false;
                // The total row uses code "*", so the display and print routines treat it like a
                // staff row; rows with an empty code are drawn blank.
                kei1 = sub.dtype1_init("*", "【TOTAL】", "", subItemClassList);
                foreach (cs3_wndMainSubClass.DType1 x in data1work)
                {
                    if (tmpSectionCode.Length > 0 && tmpSectionCode.Equals(x.sectionCode) == false)
                    {
                        data1.Add(sub.dtype1_init("", "", "", subItemClassList)); //空項目
                        data1.Add(kei1);
                        kei1 = sub.dtype1_init("*", "【TOTAL】", "", subItemClassList);
                        tmpSectionCode = x.sectionCode;
                        tmpF = false;
                    }
                    data1.Add(x);
                    kei1 = sub.dtype1_add(kei1, x);
                    tmpF = true;
                }
                if (tmpF == true)
                {
                    data1.Add(sub.dtype1_init("", "", "", subItemClassList)); //空項目
                    data1.Add(kei1);
                }
            }

            // The three running sums become the 【TOTAL】 row of the motive table, including the
            // no-motive bucket.
            int tmpc2 = 0;
            Decimal tmpa2 = 0;
            Decimal tmpz2 = 0;

            if (data2.Count() > 0)
            {
                List<cs3_wndMainSubClass.DType2> data2work = new List<cs3_wndMainSubClass.DType2>();
                // Named motives are ordered by customer count, highest first. With motives at 5
                // and 3 and a no-motive count of 2, the rows are the two motives, no motive, a
                // blank row and a total of 10 customers.
                foreach (var x in data2.OrderByDescending(p => p.c.count).ToList())
                {
                    data2work.Add(sub.dtype2_set(x));
                }
                data2 = new List<cs3_wndMainSubClass.DType2>();
                foreach (cs3_wndMainSubClass.DType2 x in data2work)
                {
                    data2.Add(x);
                    tmpc2 += x.c.count;
                    tmpz2 += x.c.amountExcludeTax;
                    tmpa2 += x.c.amountIncludeTax;
                }
                // When the no-motive bucket is empty, a single blank row separates the named
                // motives from the total instead.
                if (dt2.c.count == 0)
                {
                    data2.Add(sub.dtype2_init("", "")); //空項目
                }
            }

            if (dt2.c.count > 0)
            {
                data2.Add(dt2);
                tmpc2 += dt2.c.count;
                tmpz2 += dt2.c.amountExcludeTax;
                tmpa2 += dt2.c.amountIncludeTax;
                data2.Add(sub.dtype2_init("", "")); //空項目
            }
            // Always appended, so with no new customers at all lv2 still shows one 【TOTAL】 row
            // with zero customers.
            data2.Add((sub.dtype2_set("*", "【TOTAL】", sub.dtype1Sub_set("", tmpc2, tmpz2, tmpa2))));

            // Repeat rows take their order from the staff table: each one copies the sortIndex of
            // the data1 row with exactly the same name. A staff member with repeat counts but no
            // row in data1 keeps the default sortIndex from dtype3_init.
            if (data3.Count() > 0)
            {
                //リピート率
                for (int i = 0; i < data3.Count(); i++)
                {
                    for (int j = 0; j < data1.Count(); j++)
                    {
                        if (data3[i].name.Equals(data1[j].name))
                        {
                            cs3_wndMainSubClass.DType3 tmpRepeat3 = data3[i];
                            tmpRepeat3.sortIndex = data1[j].sortIndex();
                            data3[i] = tmpRepeat3;
                            break;
                        }
                    }
                }

                List<cs3_wndMainSubClass.DType3> tmp3 = new List<cs3_wndMainSubClass.DType3>();
                foreach (var x in data3.OrderBy(p => p.sortIndex).ToList())
                {
                    tmp3.Add(sub.dtype3_set(x));
                }
                data3 = new List<cs3_wndMainSubClass.DType3>();

                String tmpSectionCode;
                Boolean tmpF;
                cs3_wndMainSubClass.DType3 kei3;

                tmpSectionCode = "";
                tmpF = false;
                // Total row of the repeat table, built from every staff row through dtype3_add.
                // Size 36 matches the rdate array used for the counters.
                kei3 = sub.dtype3_init("*", "【TOTAL】", "", 36);

                for (int i = 0; i < tmp3.Count(); i++)
                {
                    if (tmpSectionCode.Length > 0 && tmpSectionCode.Equals(tmp3[i].sectionCode) == false)
                    {
                        data3.Add(sub.dtype3_init("", "", "", 36)); //空項目
                        data3.Add(kei3);
                        kei3 = sub.dtype3_init("*", "【TOTAL】", "", 36);
                        tmpSectionCode = tmp3[i].sectionCode;
                        tmpF = false;
                    }
                    data3.Add(tmp3[i]);
                    kei3 = sub.dtype3_add(kei3, tmp3[i]);
                    tmpF = true;
                }
                if (tmpF == true)
                {
                    data3.Add(sub.dtype3_init("", "", "", 36)); //空項目
                    data3.Add(kei3);
                }

                // Expands each row that has a code into the rows lv3, the print and the export
                // draw. Each such row is followed by SUB1, MAIN2 and SUB2 copies, then MAIN3 and
                // SUB3 copies unless RegularMode is on, then a blank row. That gives 7 rows per
                // staff member in the default mode and 5 in RegularMode.
                for (int i = 0; i < data3.Count(); i++)
                {
                    data3Prn.Add(data3[i]);
                    if (data3[i].code.Length > 0)
                    {
                        cs3_wndMainSubClass.DType3 tmpdType3 = data3[i];
                        
                        // The same local copy is added several times with a new type each time;
                        // the display routines choose which counters to show from type alone.
                        tmpdType3.type = cs3_wndMainSubClass.DType3Type.SUB1;
                        data3Prn.Add(tmpdType3);

                        tmpdType3.type = cs3_wndMainSubClass.DType3Type.MAIN2;
                        data3Prn.Add(tmpdType3);

                        tmpdType3.type = cs3_wndMainSubClass.DType3Type.SUB2;
                        data3Prn.Add(tmpdType3);

                        if (sys.RegularMode() == false)
                        {
                            tmpdType3.type = cs3_wndMainSubClass.DType3Type.MAIN3;
                            data3Prn.Add(tmpdType3);

                            tmpdType3.type = cs3_wndMainSubClass.DType3Type.SUB3;
                            data3Prn.Add(tmpdType3);
                        }

                        // Blank rows that were already in data3 are copied only once, in the Add
                        // at the top of the loop, because their code is empty.
                        data3Prn.Add(sub.dtype3_init("", "", "", 36)); //空項目
                    }

                }
            }

            // Buckets with a zero amount are removed and the sum of all three is added as 【計】. For
            // cash 50,000, on account 0 and credit 20,000, the rows become cash, credit, a blank
            // row and 【計】 70,000.
            List<cs3_wndMainSubClass.DType4> tmplist = new List<cs3_wndMainSubClass.DType4>();
            Decimal tmpsum = 0;
            for (int i = 0; i < data4.Count(); i++)
            {
                if (data4[i].amount == 0)
                {
                    tmplist.Add(data4[i]);
                }
                tmpsum += data4[i].amount;
            }
            // The zero buckets are removed after the loop rather than during it, which would shift
            // the indexes the loop is still reading.
            foreach (cs3_wndMainSubClass.DType4 x in tmplist)
            {
                data4.Remove(x);
            }
            data4.Add(sub.dtype4_init("")); //空項目
            data4.Add(sub.dtype4_set("【計】", tmpsum));

            return mlist;
        }


        /// <summary>
        /// Collects the detail lines of one slip, matched on RefIndex equal to the slip's Index and
        /// ordered by their own Index. Each line is built through SetSub, so it carries a copy of
        /// the slip's header fields.
        /// </summary>
        private List<Sub> GetSubs(DataRow dr, DataTable dtSub, Header tmpheader, List<cs3_Staff.Staff> stafflist, List<cs3_Item.Item> itemList, List<cs3_ItemClass1.ItemClass1> ic1list, List<cs3_ItemClass2.ItemClass2> ic2list)
        {
            List<Sub> submlist = new List<Sub>();
            String hindex = v6.srTrim(dr["Index"]);
            foreach (DataRow sdr in dtSub.Select().Where(x => v6.srTrim(x["RefIndex"]).Equals(hindex)).OrderBy(p => p["Index"]))
            {
                // The item is looked up by code, but its name is then replaced with the name
                // stored on the detail row, so the menu matching in Get uses the name as it was on
                // the slip.
                cs3_Item.Item tmpItem = im.Find(v6.srTrim(sdr["ItemCode"]), itemList);

                tmpItem.name = v6.srTrim(sdr["ItemName"]);

                //204.売上メニュー区分(2018/12/20 カバーロジック)
                cs3_ItemClass1.ItemClass1 itemClass1 = tmpItem.itemClass1;
                cs3_ItemClass2.ItemClass2 itemClass2 = tmpItem.itemClass2;
                // With ItemCategoryMode on, the class codes stored on the detail row replace the
                // item's classes both on the line and on tmpItem. Otherwise the classes come from
                // the item as found.
                if (sys.ItemCategoryMode())
                {
                    itemClass1 = ic1.Find(v6.srTrim(sdr["ItemClass1Code"]), ic1list);
                    itemClass2 = ic2.Find(v6.srTrim(sdr["ItemClass2Code"]), ic2list);
                    tmpItem.itemClass1 = ic1.Set(itemClass1);
                    tmpItem.itemClass2 = ic2.Set(itemClass2);
                }

                // PKubun is turned into a flag that is true only when the column holds 1. The four
                // tax-price fields are passed as 0.
                submlist.Add(SetSub(tmpheader.code, tmpheader.date, tmpheader.tks, tmpheader.section, tmpheader.staff, tmpheader.free, tmpheader.helpstaff, tmpheader.genkinInt, tmpheader.uriClass,
                            tmpheader.WorkTime1_h, tmpheader.WorkTime1_m, tmpheader.WorkTime2_h, tmpheader.WorkTime2_m, tmpheader.WorkTime,
                            v6.srTrim(sdr["Index"]), tmpItem, itemClass1, itemClass2, v6.intValue(v6.srTrim(sdr["Flag"])), v6.intValue(v6.srTrim(sdr["ZeiKubun"])), v6.intValue(v6.srTrim(sdr["PKubun"])) == 1, v6.srTrim(sdr["P"])
                            , v6.intValue(v6.srTrim(sdr["WariMode"])), v6.decimalValue(v6.srTrim(sdr["WariPar"])), v6.srTrim(sdr["PointRiyou1"]), v6.srTrim(sdr["PointRiyou2"]),
                            v6.srTrim(sdr["Unit"]), v6.decimalValue(v6.srTrim(sdr["Tanka"])), v6.decimalValue(v6.srTrim(sdr["Kingaku"])), 0, 0, 0, 0));
            }
            return submlist;
        }











        /// <summary>
        /// 画面デザインスタート時
        /// </summary>
        private void FormShown(object sender, EventArgs e)
        {
            // The load runs on the UI thread inside the Shown event, so the window shows the
            // overlay and the progress bar until Get returns.
            dbOpen();
            focus();
        }

        /// <summary>
        /// Each splitter move returns focus to textBox1. The new ratios are only stored on resize
        /// end or close.
        /// </summary>
        private void splitContainer1_SplitterMoved(object sender, SplitterEventArgs e)
        {
            focus();
        }
        private void splitContainer2_SplitterMoved(object sender, SplitterEventArgs e)
        {
            focus();
        }

        private void splitContainer3_SplitterMoved(object sender, SplitterEventArgs e)
        {
            focus();
        }

        /// <summary>
        /// 画面クローズ時
        /// </summary>
        private void WndClosing(object sender, FormClosingEventArgs e)
        {
            // While the overlay is up (loading or printing), closing is cancelled and handled as
            // F9, which asks whether to stop. The settings save and the owner close below run
            // whether or not the close was cancelled here.
            if (panel1.Visible)
            {
                e.Cancel = true;
                functionMenu(9);
            }

            setSizeAndPosition();

            if (ownerwnd != null)
            {
                ownerwnd.Close();
            }
        }

        /// <summary>
        /// 画面リサイズ終了時
        /// </summary>
        private void FormResizeEnd(object sender, EventArgs e)
        {
            // Repositions the overlay controls for the new size, then stores the bounds and
            // ratios.
            wndResize();
            setSizeAndPosition();
        }

        private void setSizeAndPosition()
        {
            // Bounds are stored only in the normal state, so a maximised or minimised window does
            // not overwrite the last normal size and position.
            if (WindowState == FormWindowState.Normal)
            {
                v6._putini(regKey, "TOP", Top.ToString());
                v6._putini(regKey, "LEFT", Left.ToString());
                v6._putini(regKey, "HEIGHT", Height.ToString());
                v6._putini(regKey, "WIDTH", Width.ToString());
            }
            v6._putini(regKey, "FONTSIZE", fontSize.ToString());
            // Bold is written as "0" and regular as "1", which is the inverse the constructor
            // expects.
            if (fontBold)
            {
                v6._putini(regKey, "FONTBOLD", "0");
            }
            else
            {
                v6._putini(regKey, "FONTBOLD", "1");
            }

            // Stores each splitter position as a whole percentage. A distance of 300 in a
            // 600-pixel container gives 50; the cast to int truncates, so 299 gives 49.
            int sph = (int)(((double)splitContainer1.SplitterDistance / splitContainer1.Height) * 100);
            v6._putini(regKey, "SPCH", sph.ToString());

            int spw = (int)(((double)splitContainer2.SplitterDistance / splitContainer1.Width) * 100);
            v6._putini(regKey, "SPCW", spw.ToString());

            int spw2 = (int)(((double)splitContainer3.SplitterDistance / splitContainer3.Width) * 100);
            v6._putini(regKey, "SPCW2", spw2.ToString());
        }


        /// <summary>
        /// 画面キー入力時
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void FormKeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Maps keys to functionMenu numbers. Arrow and page keys only return focus to
            // textBox1, Shift+F2 is treated like F4, and Ctrl+F9 centres the window instead of
            // closing it.
            switch (e.KeyCode)
            {
                case Keys.Up:
                case Keys.Down:
                case Keys.PageUp:
                case Keys.PageDown:
                    focus();
                    break;
                case Keys.F1:
                    functionMenu(1);
                    break;
                case Keys.F2:
                    if ((ModifierKeys & Keys.Shift) == Keys.Shift)
                    {
                        functionMenu(4);
                    }
                    else
                    {
                        functionMenu(2);
                    }
                    break;
                case Keys.F3:
                    functionMenu(3);
                    break;
                case Keys.F4:
                    functionMenu(4);
                    break;
                case Keys.F5:
                    functionMenu(5);
                    break;
                case Keys.F6:
                    functionMenu(6);
                    break;
                case Keys.F7:
                    functionMenu(7);
                    break;
                case Keys.F8:
                    functionMenu(8);
                    break;
                case Keys.F9:
                    if ((ModifierKeys & Keys.Control) == Keys.Control)
                    {
                        v6.windowSetCenter(this);
                    }
                    else
                    {
                        functionMenu(9);
                    }
                    break;
            }
        }

        /// <summary>
        /// 画面KeyPressイベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void FormKeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            // Marks Enter (13), Escape (27) and Tab (9) key presses as handled so they are not
            // passed on to the focused control.
            if (e.KeyChar == 13)
            {
                e.Handled = true;
            }
            if (e.KeyChar == 27)
            {
                e.Handled = true;
            }
            //tabキー
            if (e.KeyChar == 9)
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Each size button sets one fixed size and reapplies the font; the value is stored by
        /// setSizeAndPosition.
        /// </summary>
        private void Button6_Click(object sender, EventArgs e)
        {
            fontSize = 9;
            fontset();
        }

        private void Button5_Click(object sender, EventArgs e)
        {
            fontSize = 10;
            fontset();
        }

        private void Button4_Click(object sender, EventArgs e)
        {
            fontSize = 11;
            fontset();
        }

        private void Button3_Click(object sender, EventArgs e)
        {
            fontSize = 12;
            fontset();
        }

        private void button10_Click(object sender, EventArgs e)
        {
            fontSize = 14;
            fontset();
        }

        /// <summary>
        /// Toggles bold and reapplies the font to all four list views at once.
        /// </summary>
        private void button11_Click(object sender, EventArgs e)
        {
            if (fontBold)
            {
                fontBold = false;
            }
            else
            {
                fontBold = true;
            }
            fontset();
        }

        /// <summary>
        /// Creates new Font objects for all four list views on each call, using the current size
        /// and bold flag.
        /// </summary>
        private void fontset()
        {
            if (fontBold)
            {
                lv1.Font = new Font("MS UI Gothic", fontSize, FontStyle.Bold);
                lv2.Font = new Font("MS UI Gothic", fontSize, FontStyle.Bold);
                lv3.Font = new Font("MS UI Gothic", fontSize, FontStyle.Bold);
                lv4.Font = new Font("MS UI Gothic", fontSize, FontStyle.Bold);
            }
            else
            {
                lv1.Font = new Font("MS UI Gothic", fontSize, FontStyle.Regular);
                lv2.Font = new Font("MS UI Gothic", fontSize, FontStyle.Regular);
                lv3.Font = new Font("MS UI Gothic", fontSize, FontStyle.Regular);
                lv4.Font = new Font("MS UI Gothic", fontSize, FontStyle.Regular);
            }

            focus();
        }

        /// <summary>
        /// F1:印刷
        /// </summary>
        private void Button7_Click(object sender, EventArgs e)
        {
            functionMenu(1);
        }

        private void button1_Click(object sender, EventArgs e)
        {
            functionMenu(6);
        }

        /// <summary>
        /// F9:終了
        /// </summary>
        private void Button2_Click(object sender, EventArgs e)
        {
            functionMenu(9);
        }

        private void button9_Click(object sender, EventArgs e)
        {
            functionMenu(9);
        }

        /// <summary>
        /// Central dispatcher shared by the keys and the buttons. Numbers 2, 3 and 4 only refocus
        /// the text box, 5, 7 and 8 have no case and do nothing, and 6 opens a new search window.
        /// </summary>
        private void functionMenu(int index)
        {
            switch (index)
            {
                case 1:
                    // The output dialog gets this window's position and size and the prnSetting
                    // delegate, so the printer settings dialog can be opened from inside it.
                    cs3_wndMainViewPrnSel f1 = new cs3_wndMainViewPrnSel(Location, Size, new cs3_wndMainViewPrnSel.prnSetting(prnSetting), v6);
                    if (f1.ShowDialog() == DialogResult.OK)
                    {
                        // Result 1 prints and 2 previews. Results 101–104 and 201–204 export
                        // tables 1 to 4, with excelMode false for the 100s and true for the 200s.
                        switch (f1.result)
                        {
                            case 1:
                                prnListPrn(false);
                                break;
                            case 2:
                                prnListPrn(true);
                                break;
                            case 101:
                                ExcelCsvOutPut(1, false);
                                break;
                            case 102:
                                ExcelCsvOutPut(2, false);
                                break;
                            case 103:
                                ExcelCsvOutPut(3, false);
                                break;
                            case 104:
                                ExcelCsvOutPut(4, false);
                                break;
                            case 201:
                                ExcelCsvOutPut(1, true);
                                break;
                            case 202:
                                ExcelCsvOutPut(2, true);
                                break;
                            case 203:
                                ExcelCsvOutPut(3, true);
                                break;
                            case 204:
                                ExcelCsvOutPut(4, true);
                                break;
                        }
                    }

                    focus();
                    break;
                case 2:
                    focus();
                    break;
                case 3:
                    focus();
                    break;
                case 4:
                    focus();
                    break;
                case 6:
                    // Opens a fresh search window with the same conditions; this window stays
                    // open.
                    cs3_wndMain f6 = new cs3_wndMain(sd);
                    f6.Show();
                    break;
                case 9:
                    // While the overlay is visible, F9 asks whether to stop and only sets
                    // stopFlag; the window closes only when nothing is running.
                    if (panel1.Visible)
                    {
                        if (v6.sxMsgBoxYesNo("中止しますか？", Text) == DialogResult.OK)
                        {
                            stopFlag = true;
                        }
                        return;
                    }
                    else
                    {
                        // Setting DialogResult before Close tells a caller that used ShowDialog
                        // that the window was cancelled.
                        DialogResult = DialogResult.Cancel;
                        Close();
                    }
                    break;
            }
        }

        /// <summary>
        /// Runs one complete load: master lists, aggregation, then a switch of the list views to
        /// virtual mode. It is called once, from FormShown.
        /// </summary>
        private void dbOpen()
        {
            stopFlag = false;

            panelLbl.Text = "取得中・・・";
            panel1.Visible = true;

            panelPB.Visible = false;

            panelLbl.Text = "来店動機を取得中・・・";
            panel1.Refresh();
            panelLbl.Refresh();
            // Master lists are loaded in dependency order: motives before customers, class 1
            // before class 2, and both classes before items, because each later Get receives the
            // earlier lists.
            List<cs3_Motive.Motive> mvlist = mv.Get(null);

            panelLbl.Text = "技術分類を取得中・・・";
            panelLbl.Refresh();
            List<cs3_ItemClass1.ItemClass1> ic1list;
            ic1list = ic1.Get(null);

            panelLbl.Text = "技術小分類を取得中・・・";
            panelLbl.Refresh();
            List<cs3_ItemClass2.ItemClass2> ic2list = ic2.Get(null, ic1list);

            panelLbl.Text = "スタッフを取得中・・・";
            panelLbl.Refresh();
            List<cs3_Staff.Staff> stafflist = sf.Get(null);

            panelLbl.Text = "顧客を取得中・・・";
            panelLbl.Refresh();
            List<cs3_Tks.Tks> tkslist = ks.Get(null, mvlist);

            panelLbl.Text = "技術商品を取得中・・・";
            panelLbl.Refresh();
            List<cs3_Item.Item> itemList = im.Get(null, ic1list, ic2list);

            panelLbl.Text = "取得中・・・";
            panelLbl.Refresh();

            // Starts from empty lists; Get then creates these lists again along with data3Prn.
            data1 = new List<cs3_wndMainSubClass.DType1>();
            data2 = new List<cs3_wndMainSubClass.DType2>();
            data3 = new List<cs3_wndMainSubClass.DType3>();
            data4 = new List<cs3_wndMainSubClass.DType4>();


            // The overlay's progress bar is passed in, so Get drives it directly.
            Get(sd.date1, sd.date2, sd.staff, panelPB, tkslist, stafflist, itemList, ic1list, ic2list, mvlist);


            v6.sxMsgBoxInfo("集計完了。結果を表示します", Text);

            panel1.Visible = false;

            // VirtualListSize is set before VirtualMode is turned on, so each list asks its
            // handler only for rows that exist.
            lv1.VirtualListSize = data1.Count();
            lv1.VirtualMode = true;
            lv1.Invalidate();

            lv2.VirtualListSize = data2.Count();
            lv2.VirtualMode = true;
            lv2.Invalidate();

            // lv3 is sized from data3Prn, the expanded list, not from data3.
            lv3.VirtualListSize = data3Prn.Count();
            lv3.VirtualMode = true;
            lv3.Invalidate();

            lv4.VirtualListSize = data4.Count();
            lv4.VirtualMode = true;
            lv4.Invalidate();

            panel1.Visible = false;

            // A stop confirmed during the load closes the window only now, after all the results
            // have been computed and shown.
            if (stopFlag)
            {
                Close();
            }
        }


        /// <summary>
        /// Moves keyboard focus to textBox1 after most mouse and keyboard actions; any exception
        /// from Focus is ignored.
        /// </summary>
        private void focus()
        {
            try
            {
                textBox1.Focus();
            }
            catch
            {
            }
        }

        /// <summary>
        /// Column widths are stored under keys such as CL1-05 (list 1, column 5). A missing, zero
        /// or non-numeric value gives 100.
        /// </summary>
        private int lvWidth(int section, int n)
        {
            String tmp = v6._getini(regKey, "CL" + section + "-" + n.ToString("00"));
            if (v6.intValue(tmp) == 0)
            {
                tmp = "100";
            }
            return v6.intValue(tmp);
        }

        /// <summary>
        /// The progress bar is placed 13 pixels above the form's vertical middle and stretched to
        /// the overlay's width less 31. The label is centred horizontally two label heights above
        /// the bar. With a form height of 700 the bar's top is 337.
        /// </summary>
        private void wndResize()
        {
            panelPB.Location = new Point(13, Height / 2 - 13);
            panelPB.Width = panel1.Width - 31;

            panelLbl.Location = new Point((panel1.Width / 2) - (panelLbl.Width / 2), panelPB.Top - (panelLbl.Height * 2));
        }

        private void panel1_Resize(object sender, EventArgs e)
        {
            wndResize();
        }

        /// <summary>
        /// Stores the widths of every column of the list whenever one changes. The CL1 prefix must
        /// match the section number that lvWidth uses for lv1.
        /// </summary>
        private void lv1_ColumnWidthChanged(object sender, ColumnWidthChangedEventArgs e)
        {
            LVSearch lvTmp = (LVSearch)sender;
            for (int i = 0; i < lvTmp.Columns.Count; i++)
            {
                v6._putini(regKey, "CL1-" + i.ToString("00"), lvTmp.Columns[i].Width.ToString());
            }
            focus();
        }

        private void lv1_TopIndexChanged(object sender)
        {
        }

        private void lv1_MouseClick(object sender, MouseEventArgs e)
        {
            focus();
        }

        private void lv1_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            focus();
            // Opens a new window for the staff name of the first selected row with the same dates.
            // Blank and total rows pass their own name, "" or 【TOTAL】.
            if (lvSelection1.Count > 0)
            {
                int x = lvSelection1[0];
                cs3_wndMain f1 = new cs3_wndMain(sub.conditionsSet(sd.date1, sd.date2, data1[x].name));
                f1.Show();
            }
        }

        /// <summary>
        /// Builds one row on demand from data1. Rows with an empty code come back as blank cells.
        /// Any exception, such as an index outside the list, leaves e.Item unset.
        /// </summary>
        private void lv1_RetrieveVirtualItem(object sender, RetrieveVirtualItemEventArgs e)
        {
            int fieldCount = ((LVSearch)sender).Columns.Count;
            int index = e.ItemIndex;
            String[] strWork = new String[fieldCount];

            try
            {
                cs3_wndMainSubClass.DType1 x = data1[index];

                for (int i = 0; i < fieldCount; i++)
                {
                    strWork[i] = "";
                }
                if (x.code.Length > 0)
                {
                    strWork[0] = x.name;

                    // Tax mode NUKI shows tax-exclusive amounts; every other mode shows
                    // tax-inclusive ones. The print and the export make the same choice.
                    if (sys.TaxMode() == cs3_System.TAXMODE.NUKI)
                    {
                        strWork[1] = v6.setNumStringTxt2(x.tech.amountExcludeTax);
                        strWork[2] = v6.setNumStringTxt2(x.sale.amountExcludeTax);
                        strWork[3] = v6.setNumStringTxt2(x.nomi.amountExcludeTax);
                        strWork[4] = v6.setNumStringTxt2(x.newCust.amountExcludeTax);
                        strWork[5] = v6.setNumStringTxt2(x.free.amountExcludeTax);
                        strWork[10] = v6.setNumStringTxt2(x.tech.parAmountExcludeTax());
                    }
                    else
                    {
                        strWork[1] = v6.setNumStringTxt2(x.tech.amountIncludeTax);
                        strWork[2] = v6.setNumStringTxt2(x.sale.amountIncludeTax);
                        strWork[3] = v6.setNumStringTxt2(x.nomi.amountIncludeTax);
                        strWork[4] = v6.setNumStringTxt2(x.newCust.amountIncludeTax);
                        strWork[5] = v6.setNumStringTxt2(x.free.amountIncludeTax);
                        strWork[10] = v6.setNumStringTxt2(x.tech.parAmountIncludeTax());
                    }
                    strWork[6] = x.tech.count.ToString() + "人";
                    strWork[7] = x.nomi.count.ToString() + "人";
                    strWork[8] = x.newCust.count.ToString() + "人";
                    strWork[9] = x.free.count.ToString() + "人";
                    strWork[11] = "";

                    int ymWork = 0;

                    // Each menu value is that class's line count as a share of the slips with
                    // technical sales. With 3 lines and 8 slips: 3 / 8 × 100 = 37.5, which rounds
                    // away from zero to 38%.
                    for (int i = 0; i < x.menu.Count(); i++)
                    {
                        ymWork = 0;
                        // A staff row with no counted slips shows 0% for every menu class instead
                        // of dividing by zero.
                        if (x.tech.count > 0)
                        {
                            ymWork = (int)Math.Round(x.menu[i].count / (Decimal)x.tech.count * 100, MidpointRounding.AwayFromZero);
                        }
                        strWork[12 + i] = ymWork.ToString() + "%";
                    }
                }

                ListViewItem itm = new ListViewItem(strWork);
                e.Item = itm;
            }
            catch
            {
            }
        }

        private void lv2_ColumnWidthChanged(object sender, ColumnWidthChangedEventArgs e)
        {
            LVSearch lvTmp = (LVSearch)sender;
            for (int i = 0; i < lvTmp.Columns.Count; i++)
            {
                v6._putini(regKey, "CL2-" + i.ToString("00"), lvTmp.Columns[i].Width.ToString());
            }
            focus();
        }

        private void lv2_TopIndexChanged(object sender)
        {
        }

        private void lv2_MouseClick(object sender, MouseEventArgs e)
        {
            focus();
        }

        private void lv2_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            focus();
        }

        /// <summary>
        /// Builds one row from data2 the same way: blank cells for rows with an empty code, and
        /// name, customer count, sales and average per customer otherwise.
        /// </summary>
        private void lv2_RetrieveVirtualItem(object sender, RetrieveVirtualItemEventArgs e)
        {
            int fieldCount = ((LVSearch)sender).Columns.Count;
            int index = e.ItemIndex;
            String[] strWork = new String[fieldCount];

            try
            {
                cs3_wndMainSubClass.DType2 x = data2[index];
                strWork[0] = "";
                strWork[1] = "";
                strWork[2] = "";
                strWork[3] = "";

                if (x.code.Length > 0)
                {
                    strWork[0] = x.name;
                    strWork[1] = x.c.count.ToString() + "人";
                    if (sys.TaxMode() == cs3_System.TAXMODE.NUKI)
                    {
                        strWork[2] = v6.setNumStringTxt2(x.c.amountExcludeTax);
                        strWork[3] = v6.setNumStringTxt2(x.c.parAmountExcludeTax());
                    }
                    else
                    {
                        strWork[2] = v6.setNumStringTxt2(x.c.amountIncludeTax);
                        strWork[3] = v6.setNumStringTxt2(x.c.parAmountIncludeTax());
                    }
                }

                ListViewItem itm = new ListViewItem(strWork);
                e.Item = itm;
            }
            catch
            {
            }
        }

        private void lv3_ColumnWidthChanged(object sender, ColumnWidthChangedEventArgs e)
        {
            LVSearch lvTmp = (LVSearch)sender;
            for (int i = 0; i < lvTmp.Columns.Count; i++)
            {
                v6._putini(regKey, "CL3-" + i.ToString("00"), lvTmp.Columns[i].Width.ToString());
            }
            focus();
        }

        private void lv3_TopIndexChanged(object sender)
        {
        }

        private void lv3_MouseClick(object sender, MouseEventArgs e)
        {
            focus();
        }

        /// <summary>
        /// Opens a new window for the staff name of the selected data3Prn row. The SUB and MAIN
        /// copies carry the staff's name too, so a double-click on any of them opens that staff
        /// member.
        /// </summary>
        private void lv3_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            focus();
            if (lvSelection3.Count > 0)
            {
                int x = lvSelection3[0];
                cs3_wndMain f1 = new cs3_wndMain(sub.conditionsSet(sd.date1, sd.date2, data3Prn[x].name));
                f1.Show();
            }
        }

        /// <summary>
        /// Builds one row from data3Prn. The row's type decides which counter pair is shown, and
        /// month offset i is written to column i − GetStartMonth + 2.
        /// </summary>
        private void lv3_RetrieveVirtualItem(object sender, RetrieveVirtualItemEventArgs e)
        {
            int fieldCount = ((LVSearch)sender).Columns.Count;
            int index = e.ItemIndex;
            String[] strWork = new String[fieldCount];

            try
            {
                cs3_wndMainSubClass.DType3 x = data3Prn[index];

                for (int i = 0; i < fieldCount; i++)
                {
                    strWork[i] = "";
                }
                if (x.code.Length > 0)
                {
                    int tmpi = 2;
                    // RegularMode rows never have the MAIN3 or SUB3 types, because Get only adds
                    // those in the other mode; (新) marks new customers, (固) regular visits and (再)
                    // repeats.
                    if (sys.RegularMode())
                    {
                        //過去確固型リピート率
                        if (x.type == cs3_wndMainSubClass.DType3Type.NEW)
                        {
                            strWork[0] = x.name;
                            strWork[1] = "(新)";
                            // Each rate cell is shown with two decimals and a % sign, while the
                            // SUB rows show "result/count" in parentheses, such as (3/8).
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                strWork[tmpi] = x.newRepeat(i).ToString("0.00") + "%";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.SUB1)
                        {
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                String tmpstr = x.newCountResult[i].ToString() + "/" + x.newCount[i].ToString();
                                strWork[tmpi] = "(" + tmpstr + ")";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.MAIN2)
                        {
                            strWork[1] = "(固)";
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                strWork[tmpi] = x.regularRepeat(i).ToString("0.00") + "%";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.SUB2)
                        {
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                String tmpstr = x.regularCountResult[i].ToString() + "/" + x.regularCount[i].ToString();
                                strWork[tmpi] = "(" + tmpstr + ")";
                                tmpi++;
                            }
                        }
                    }
                    else
                    {
                        //通常リピート率
                        if (x.type == cs3_wndMainSubClass.DType3Type.NEW)
                        {
                            strWork[0] = x.name;
                            strWork[1] = "(新)";
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                strWork[tmpi] = x.newRepeat(i).ToString("0.00") + "%";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.SUB1)
                        {
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                String tmpstr = x.newCountResult[i].ToString() + "/" + x.newCount[i].ToString();
                                strWork[tmpi] = "(" + tmpstr + ")";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.MAIN2)
                        {
                            strWork[1] = "(再)";
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                strWork[tmpi] = x.repRepeat(i).ToString("0.00") + "%";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.SUB2)
                        {
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                String tmpstr = x.repCountResult[i].ToString() + "/" + x.repCount[i].ToString();
                                strWork[tmpi] = "(" + tmpstr + ")";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.MAIN3)
                        {
                            strWork[1] = "(固)";
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                strWork[tmpi] = x.regularRepeat(i).ToString("0.00") + "%";
                                tmpi++;
                            }
                        }
                        else if (x.type == cs3_wndMainSubClass.DType3Type.SUB3)
                        {
                            for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                            {
                                String tmpstr = x.regularCountResult[i].ToString() + "/" + x.regularCount[i].ToString();
                                strWork[tmpi] = "(" + tmpstr + ")";
                                tmpi++;
                            }
                        }
                    }
                }

                ListViewItem itm = new ListViewItem(strWork);
                e.Item = itm;
            }
            catch
            {
            }
        }

        private void lv4_ColumnWidthChanged(object sender, ColumnWidthChangedEventArgs e)
        {
            LVSearch lvTmp = (LVSearch)sender;
            for (int i = 0; i < lvTmp.Columns.Count; i++)
            {
                v6._putini(regKey, "CL4-" + i.ToString("00"), lvTmp.Columns[i].Width.ToString());
            }
            focus();
        }

        private void lv4_TopIndexChanged(object sender)
        {
        }

        private void lv4_MouseClick(object sender, MouseEventArgs e)
        {
            focus();
        }

        private void lv4_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            focus();
        }

        /// <summary>
        /// Builds one row from data4; rows with an empty name, such as the separator, come back
        /// blank.
        /// </summary>
        private void lv4_RetrieveVirtualItem(object sender, RetrieveVirtualItemEventArgs e)
        {
            int fieldCount = ((LVSearch)sender).Columns.Count;
            int index = e.ItemIndex;
            String[] strWork = new String[fieldCount];

            try
            {
                cs3_wndMainSubClass.DType4 x = data4[index];
                strWork[0] = "";
                strWork[1] = "";

                if (x.name.Length > 0)
                {
                    strWork[0] = x.name;
                    strWork[1] = v6.setNumStringTxt2(x.amount);
                }

                ListViewItem itm = new ListViewItem(strWork);
                e.Item = itm;
            }
            catch
            {
            }
        }



        //ここから↓、集計出力
        //-------------------------

        private void prnSetting()
        {
            // Opens the printer settings dialog with the same key that prnListPrn reads for the
            // printer and the margins.
            wndOutputPrnSetting_Public f = new wndOutputPrnSetting_Public("SOFTWARE\\MITEBEX\\HM6\\CUSTOM\\CS3PRINTER\\PUBLIC", "プリンタ出力設定", v6, Properties.Resources.sc3);
            f.ShowDialog();
        }

        /// <summary>
        /// Prints, or previews, all four tables on one landscape A4 page through prnPage. Printing
        /// asks for confirmation first; the preview does not.
        /// </summary>
        private void prnListPrn(Boolean preview)
        {
            Boolean toFlag = true;

            if (preview == false)
            {
                toFlag = false;

                if (v6.sxMsgBox(Text + "を印刷します", 17, Text) == DialogResult.OK)
                {
                    toFlag = true;
                }
            }


            if (toFlag)
            {
                if (preview == false)
                {
                    panelLbl.Text = "印刷中・・・";
                    panelPB.Visible = false;
                    button9.Visible = false;
                    // During real printing the overlay is shown without its stop button, and
                    // Refresh plus DoEvents paint it before the print call blocks.
                    panel1.Visible = true;

                    Refresh();
                    Application.DoEvents();
                }

                String cpKey = "SOFTWARE\\MITEBEX\\HM6\\CUSTOM\\CS3PRINTER\\PUBLIC";
                // The printer name stored under cpKey is passed to prnGetEnabledPrinter before
                // being set on the document.
                pd.PrinterSettings.PrinterName = pb.prnGetEnabledPrinter(v6._getini(cpKey, "PRINTER")); //既定のプリンタへ

                // Removing the handler before adding it again keeps one subscription no matter how
                // often printing is started.
                pd.PrintPage -= new System.Drawing.Printing.PrintPageEventHandler(prnPage);

                foreach (System.Drawing.Printing.PaperSize pm in pd.PrinterSettings.PaperSizes)
                {
                    // Picks the printer's A4 paper size when it lists one; otherwise the
                    // document's current size is kept.
                    if (pm.Kind == System.Drawing.Printing.PaperKind.A4)
                    {
                        pd.DefaultPageSettings.PaperSize
                         = pd.DefaultPageSettings.PaperSize = pm; //用紙はA4
                    }
                }
                pd.DefaultPageSettings.Landscape = true; //横向き

                pd.PrintPage += new System.Drawing.Printing.PrintPageEventHandler(prnPage);

                // Stored margins below zero are treated as 0.
                int topMargin = v6.intValue(v6._getini(cpKey, "TOPMARGIN"));
                if (topMargin < 0)
                {
                    topMargin = 0;
                }
                int leftMargin = v6.intValue(v6._getini(cpKey, "LEFTMARGIN"));
                if (leftMargin < 0)
                {
                    leftMargin = 0;
                }
                pd.DefaultPageSettings.Margins.Top = topMargin; //上余白
                pd.DefaultPageSettings.Margins.Left = leftMargin; //左余白

                pd.PrinterSettings.Copies = 1; //このドキュメント印刷時に枚数指定指示ないのでここで指示してる
                pd.PrnMax = 4; //最終用紙ページ番号
                pd.PrnKensu = 4; //一部あたり用紙印刷枚数 
                pd.PB1 = panelPB; //プログレスバー
                pd.BUTTON1 = button9; //中止ボタン
                pd.TOTALPAGELABEL = null; //全体枚数ラベルなし


                // The preview window receives the document and the prnSetting delegate and drives
                // printing itself, so the overlay is not shown for a preview.
                if (preview)
                {
                    wndOutputPrnPreview.printerSetting prnSets = new wndOutputPrnPreview.printerSetting(prnSetting);
                    wndOutputPrnPreview f = new wndOutputPrnPreview(Text, "SOFTWARE\\MITEBEX\\HM6\\CUSTOM\\CS3PRNPREVIEW", pd, prnSets, Icon, Properties.Resources.Ba, Properties.Resources.Bb, Properties.Resources.Bc, Properties.Resources.info1, Properties.Resources.info2, Properties.Resources.info3, Properties.Resources.info4);
                    f.ShowDialog();
                }
                else
                {
                    pd.Print();
                    panel1.Visible = false;

                    // pd.Stop tells a stopped print apart from a finished one in the message shown
                    // afterwards.
                    if (pd.Stop)
                    {
                        v6.sxMsgBox("印刷を中止しました", 4, "月次集計");
                    }
                    else
                    {
                        v6.sxMsgBox("印刷しました", 4, "月次集計");
                    }
                }
            }

        }

        /// <summary>
        /// Draws every table on a single page: HasMorePages stays false, so rows that do not fit
        /// are not carried over. Positions are grid units handed to prn2ge and prnL3geMatrix. The
        /// staff table fills the top, and motives, repeat rates and payment kinds sit side by side
        /// below it.
        /// </summary>
        private void prnPage(object sender, System.Drawing.Printing.PrintPageEventArgs e)
        {
            Graphics g = e.Graphics;
            // Pixel units are set before the page settings are derived from this Graphics.
            g.PageUnit = GraphicsUnit.Pixel;

            float fontSize = 12;
            Font f = new Font(_500_Prn.fontGothic, fontSize);

            _500_Prn.PRNBASICSETTING printsetting = pb.prnBasicSettingInitialize(e, g, f);

            e.HasMorePages = false; //用紙エンド

            if (pd.TOTALPAGELABEL != null)
            {
                pd.TOTALPAGELABEL.Text = "1";
            }

            //一段
            //-------------------------
            pb.prn2ge(1, 0, "●" + Text, g, f, Brushes.Black, printsetting);
            pb.prn2ge(116, 0, v6.timeNow(), g, f, Brushes.Black, printsetting);


            Single areaMaxY = 18;
            Single areaY = 1;

            //1.担当者別集計プリント
            //---------------------------
            //二段
            pb.prnL3geBox(0, areaY, 136, areaY + 1, g, f, Brushes.Gainsboro, printsetting);
            pb.prn2ge(1, areaY, "スタッフ名", g, f, Brushes.Black, printsetting);
            pb.prn2ge(14, areaY, "技術売上", g, f, Brushes.Black, printsetting);
            pb.prn2ge(25, areaY, "店販売上", g, f, Brushes.Black, printsetting);
            pb.prn2ge(36, areaY, "指名売上", g, f, Brushes.Black, printsetting);
            pb.prn2ge(47, areaY, "新規売上", g, f, Brushes.Black, printsetting);
            pb.prn2ge(58, areaY, "ﾌﾘｰ売上", g, f, Brushes.Black, printsetting);
            pb.prn2ge(70, areaY, "総客数", g, f, Brushes.Black, printsetting);
            pb.prn2ge(77, areaY, "指名", g, f, Brushes.Black, printsetting);
            pb.prn2ge(84, areaY, "新規", g, f, Brushes.Black, printsetting);
            pb.prn2ge(91, areaY, "フリー", g, f, Brushes.Black, printsetting);
            pb.prn2ge(98, areaY, "客単価", g, f, Brushes.Black, printsetting);

            // Menu headers start at unit 107 and step by 5. The column matrix has fixed lines from
            // 106 to 136 in steps of 5, which gives room for six menu columns.
            for (int i = 0; i < subItemClassList.Count(); i++)
            {
                pb.prn2ge(107 + (i * 5), areaY, subItemClassList[i], g, f, Brushes.Black, printsetting);
            }
            pb.prnL3geMatrix(new float[] { 0, 13, 24, 35, 46, 57, 68, 69, 76, 83, 90, 97, 105, 106, 111, 116, 121, 126, 131, 136 }, areaY, g, f, Pens.Black, printsetting);
            areaY++;

            int maxRowCount = 8;
            if (data1.Count() > 8)
            {
                maxRowCount = data1.Count();
            }

            // Rows share the space down to row 16 evenly. With the header at row 1, areaY is 2,
            // and with up to 8 rows each row is (18 − 2 − 2 − 0.5) / 8 = 1.6875 units high; more
            // rows shrink each row.
            Single rowY = (areaMaxY - 2 - areaY - 0.5f) / maxRowCount;
            for (int j = 0; j < maxRowCount; j++)
            {
                // Text is placed in the middle of its row, nudged up by half a unit.
                Single nowY = areaY + (rowY * j) + (rowY / 2) - 0.5f;

                if (j < data1.Count())
                {
                    cs3_wndMainSubClass.DType1 bufferRow = data1[j];

                    if (bufferRow.code.Length > 0)
                    {
                        pb.prn2ge(1, nowY, v6.prnLeftStr(bufferRow.name, 12), g, f, Brushes.Black, printsetting);
                        if (sys.TaxMode() == cs3_System.TAXMODE.NUKI)
                        {
                            pb.prn2ge(14, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.tech.amountExcludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(25, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.sale.amountExcludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(36, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.nomi.amountExcludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(47, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.newCust.amountExcludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(58, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.free.amountExcludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(98, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.tech.parAmountExcludeTax()), 7), g, f, Brushes.Black, printsetting);
                        }
                        else
                        {
                            pb.prn2ge(14, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.tech.amountIncludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(25, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.sale.amountIncludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(36, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.nomi.amountIncludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(47, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.newCust.amountIncludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(58, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.free.amountIncludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(98, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.tech.parAmountIncludeTax()), 7), g, f, Brushes.Black, printsetting);
                        }
                        pb.prn2ge(70, nowY, v6.prnRightStr(bufferRow.tech.count.ToString() + "人", 6), g, f, Brushes.Black, printsetting);
                        pb.prn2ge(77, nowY, v6.prnRightStr(bufferRow.nomi.count.ToString() + "人", 6), g, f, Brushes.Black, printsetting);
                        pb.prn2ge(84, nowY, v6.prnRightStr(bufferRow.newCust.count.ToString() + "人", 6), g, f, Brushes.Black, printsetting);
                        pb.prn2ge(91, nowY, v6.prnRightStr(bufferRow.free.count.ToString() + "人", 6), g, f, Brushes.Black, printsetting);

                        int ymWork = 0;
                        for (int i = 0; i < bufferRow.menu.Count(); i++)
                        {
                            ymWork = 0;
                            if (bufferRow.tech.count > 0)
                            {
                                // Same menu share as on screen (class line count over slips with
                                // technical sales, rounded away from zero), shown as a whole
                                // percentage.
                                ymWork = (int)Math.Round(bufferRow.menu[i].count / (Decimal)bufferRow.tech.count * 100, MidpointRounding.AwayFromZero);
                            }
                            pb.prn2ge(107 + (i * 5), nowY, v6.prnRightStr(ymWork.ToString() + "%", 4), g, f, Brushes.Black, printsetting);
                        }
                    }
                }

                pb.prnL3geMatrix(new float[] { 0, 13, 24, 35, 46, 57, 68, 69, 76, 83, 90, 97, 105, 106, 111, 116, 121, 126, 131, 136 }, areaY + (rowY * j), areaY + (rowY * (j + 1)), g, f, Pens.Black, printsetting);
            }

            //2.新規客分類・分析プリント
            //---------------------------
            areaMaxY = 18;
            // The three lower tables share one header row at 17 (18 − 2 + 1), with their titles
            // printed one row above it.
            areaY = 18 - 2 + 1;

            //一段
            pb.prn2ge(1, areaY - 1, "●新規客", g, f, Brushes.Black, printsetting);
            //二段
            pb.prnL3geBox(0, areaY, 44, areaY + 1, g, f, Brushes.Gainsboro, printsetting);
            pb.prn2ge(1, areaY, "来店動機", g, f, Brushes.Black, printsetting);
            pb.prn2ge(18, areaY, "客数", g, f, Brushes.Black, printsetting);
            pb.prn2ge(25, areaY, "技術売上", g, f, Brushes.Black, printsetting);
            pb.prn2ge(36, areaY, "客単価", g, f, Brushes.Black, printsetting);
            pb.prnL3geMatrix(new float[] { 0, 17, 24, 35, 44 }, areaY, g, f, Pens.Black, printsetting);
            areaY++;

            maxRowCount = 8;
            if (data2.Count() > 8)
            {
                maxRowCount = data2.Count();
            }

            // The lower tables use a fixed height of 20 units: with 8 or fewer rows each row is
            // 2.5 units, and with more rows each row is smaller.
            rowY = (areaMaxY + 2) / maxRowCount;

            for (int j = 0; j < maxRowCount; j++)
            {
                Single nowY = areaY + (rowY * j) + (rowY / 2) - 0.5f;

                if (j < data2.Count())
                {
                    cs3_wndMainSubClass.DType2 bufferRow = data2[j];

                    if (bufferRow.code.Length > 0)
                    {
                        String tmpName = v6.vbStrWide(bufferRow.name);
                        // A motive name that is too long in wide form is printed in narrow form
                        // instead, so it fits the 16-character column.
                        if (v6.lenB(tmpName) > 16)
                        {
                            tmpName = v6.vbStrNarrow(tmpName);
                        }
                        pb.prn2ge(1, nowY, v6.prnLeftStr(tmpName, 16), g, f, Brushes.Black, printsetting);
                        pb.prn2ge(16, nowY, v6.prnRightStr(bufferRow.c.count.ToString() + "人", 8), g, f, Brushes.Black, printsetting);
                        if (sys.TaxMode() == cs3_System.TAXMODE.NUKI)
                        {
                            pb.prn2ge(25, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.c.amountExcludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(36, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.c.parAmountExcludeTax()), 8), g, f, Brushes.Black, printsetting);
                        }
                        else
                        {
                            pb.prn2ge(25, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.c.amountIncludeTax), 10), g, f, Brushes.Black, printsetting);
                            pb.prn2ge(36, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.c.parAmountIncludeTax()), 8), g, f, Brushes.Black, printsetting);
                        }
                    }
                }

                pb.prnL3geMatrix(new float[] { 0, 17, 24, 35, 44 }, areaY + (rowY * j), areaY + (rowY * (j + 1)), g, f, Pens.Black, printsetting);
            }


            //3.リピート分析プリント
            //---------------------------
            areaMaxY = 18;
            areaY = 18 - 2 + 1;

            //一段
            pb.prn2ge(46, areaY - 1, "●リピート率", g, f, Brushes.Black, printsetting);
            //二段
            pb.prnL3geBox(45, areaY, 114, areaY + 1, g, f, Brushes.Gainsboro, printsetting);
            pb.prn2ge(46, areaY, "スタッフ名", g, f, Brushes.Black, printsetting);
            // The printed repeat table always shows seven month offsets from GetStartMonth,
            // whatever Period returns, because the frame has seven month columns.
            for (int j = sys.GetStartMonth(); j < (sys.GetStartMonth() + 7); j++)
            {
                pb.prn2ge(59 + ((j - sys.GetStartMonth()) * 8), areaY, j.ToString() + "ヶ月", g, f, Brushes.Black, printsetting);
            }
            pb.prnL3geMatrix(new float[] { 45, 58, 66, 74, 82, 90, 98, 106, 114 }, areaY, g, f, Pens.Black, printsetting);
            areaY++;



            maxRowCount = 8;
            if (data3Prn.Count() > 8)
            {
                maxRowCount = data3Prn.Count();
            }

            rowY = (areaMaxY + 2) / maxRowCount;

            for (int j = 0; j < maxRowCount; j++)
            {
                Single nowY = areaY + (rowY * j) + (rowY / 2) - 0.5f;

                if (j < data3Prn.Count())
                {
                    cs3_wndMainSubClass.DType3 bufferRow = data3Prn[j];

                    if (bufferRow.code.Length > 0)
                    {
                        // Same row types and labels as lv3: RegularMode prints the new and regular
                        // pairs, while the other mode also prints the repeat pair.
                        if (sys.RegularMode())
                        {
                            if (bufferRow.type == cs3_wndMainSubClass.DType3Type.NEW)
                            {
                                pb.prn2ge(46, nowY, v6.prnLeftStr(bufferRow.name, 8), g, f, Brushes.Black, printsetting);
                                pb.prn2ge(54, nowY, "(新)", g, f, Brushes.Black, printsetting);
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(bufferRow.newRepeat(i).ToString("0.00") + "%", 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB1)
                            {
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    String tmpstr = bufferRow.newCountResult[i].ToString() + "/" + bufferRow.newCount[i].ToString();
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(tmpstr, 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.MAIN2)
                            {
                                pb.prn2ge(54, nowY, "(固)", g, f, Brushes.Black, printsetting);
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(bufferRow.regularRepeat(i).ToString("0.00") + "%", 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB2)
                            {
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    String tmpstr = bufferRow.regularCountResult[i].ToString() + "/" + bufferRow.regularCount[i].ToString();
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(tmpstr, 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                        }
                        else
                        {
                            if (bufferRow.type == cs3_wndMainSubClass.DType3Type.NEW)
                            {
                                pb.prn2ge(46, nowY, v6.prnLeftStr(bufferRow.name, 8), g, f, Brushes.Black, printsetting);
                                pb.prn2ge(54, nowY, "(新)", g, f, Brushes.Black, printsetting);
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(bufferRow.newRepeat(i).ToString("0.00") + "%", 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB1)
                            {
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    String tmpstr = bufferRow.newCountResult[i].ToString() + "/" + bufferRow.newCount[i].ToString();
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(tmpstr, 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.MAIN2)
                            {
                                pb.prn2ge(54, nowY, "(再)", g, f, Brushes.Black, printsetting);
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(bufferRow.repRepeat(i).ToString("0.00") + "%", 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB2)
                            {
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    String tmpstr = bufferRow.repCountResult[i].ToString() + "/" + bufferRow.repCount[i].ToString();
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(tmpstr, 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.MAIN3)
                            {
                                pb.prn2ge(54, nowY, "(固)", g, f, Brushes.Black, printsetting);
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(bufferRow.regularRepeat(i).ToString("0.00") + "%", 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB3)
                            {
                                for (int i = sys.GetStartMonth(); i < (sys.GetStartMonth() + 7); i++)
                                {
                                    String tmpstr = bufferRow.regularCountResult[i].ToString() + "/" + bufferRow.regularCount[i].ToString();
                                    pb.prn2ge(59 + ((i - sys.GetStartMonth()) * 8), nowY, v6.prnRightStr(tmpstr, 7), g, f, Brushes.Black, printsetting);
                                }
                            }
                        }
                    }
                }

                pb.prnL3geMatrix(new float[] { 45, 58, 66, 74, 82, 90, 98, 106, 114 }, areaY + (rowY * j), areaY + (rowY * (j + 1)), g, f, Pens.Black, printsetting);
            }


            //4.流入区分別集計プリント
            //---------------------------
            areaMaxY = 18;
            // Payment kinds sit at the right edge, from unit 115 to 136, beside the repeat table.
            areaY = 18 - 2 + 1;

            //一段
            pb.prn2ge(116, areaY - 1, "●売上区分別", g, f, Brushes.Black, printsetting);
            //二段
            pb.prnL3geBox(115, areaY, 136, areaY + 1, g, f, Brushes.Gainsboro, printsetting);
            pb.prn2ge(116, areaY, "売区", g, f, Brushes.Black, printsetting);
            pb.prn2ge(123, areaY, "金額(税込)", g, f, Brushes.Black, printsetting);
            pb.prnL3geMatrix(new float[] { 115, 122, 136 }, areaY, g, f, Pens.Black, printsetting);
            areaY++;

            maxRowCount = 8;
            if (data4.Count() > 8)
            {
                maxRowCount = data4.Count();
            }

            rowY = (areaMaxY + 2) / maxRowCount;
            for (int j = 0; j < maxRowCount; j++)
            {
                Single nowY = areaY + (rowY * j) + (rowY / 2) - 0.5f;

                if (j < data4.Count())
                {
                    cs3_wndMainSubClass.DType4 bufferRow = data4[j];

                    if (bufferRow.name.Length > 0)
                    {
                        pb.prn2ge(116, nowY, v6.prnLeftStr(bufferRow.name, 6), g, f, Brushes.Black, printsetting);
                        pb.prn2ge(123, nowY, v6.prnRightStr(v6.setNumStringTxt2(bufferRow.amount), 12), g, f, Brushes.Black, printsetting);
                    }
                }

                pb.prnL3geMatrix(new float[] { 115, 122, 136 }, areaY + (rowY * j), areaY + (rowY * (j + 1)), g, f, Pens.Black, printsetting);
            }

            // HasMorePages is already false from the start of the routine, so a stop changes
            // nothing on this single page.
            if (pd.Stop)
            {
                e.HasMorePages = false;
            }
        }

        private void prnOutPutDataSet()
        {
        }

        /// <summary>
        /// Chooses the title, sheet name and the three delegates for one table; the export window
        /// then calls getDataCount, getFieldCount and getData to fill its grid.
        /// </summary>
        private void ExcelCsvOutPut(int mode, bool excelMode)
        {
            string ttl = "", sheetName = "";
            wndEXCELCSVOut.getDataCount getDataCount = null;
            wndEXCELCSVOut.getFieldCount getFieldCount = null;
            wndEXCELCSVOut.getData getData = null;
            wndEXCELCSVOut.getDataSet getDataSet = null;

            switch (mode)
            {
                case 1:
                    ttl = "月次集計";
                    sheetName = "月次集計表";
                    getDataCount = new wndEXCELCSVOut.getDataCount(ExcelCsvOutPut_getDataCount1);
                    getFieldCount = new wndEXCELCSVOut.getFieldCount(ExcelCsvOutPut_getFieldCount1);
                    getData = new wndEXCELCSVOut.getData(ExcelCsvOutPut_getData1);
                    getDataSet = new wndEXCELCSVOut.getDataSet(prnOutPutDataSet);
                    break;
                case 2:
                    ttl = "新規顧客分類";
                    sheetName = "新規顧客分類表";
                    getDataCount = new wndEXCELCSVOut.getDataCount(ExcelCsvOutPut_getDataCount2);
                    getFieldCount = new wndEXCELCSVOut.getFieldCount(ExcelCsvOutPut_getFieldCount2);
                    getData = new wndEXCELCSVOut.getData(ExcelCsvOutPut_getData2);
                    getDataSet = new wndEXCELCSVOut.getDataSet(prnOutPutDataSet);
                    break;
                case 3:
                    ttl = "リピート率";
                    sheetName = "リピート率分析表";
                    getDataCount = new wndEXCELCSVOut.getDataCount(ExcelCsvOutPut_getDataCount3);
                    getFieldCount = new wndEXCELCSVOut.getFieldCount(ExcelCsvOutPut_getFieldCount3);
                    getData = new wndEXCELCSVOut.getData(ExcelCsvOutPut_getData3);
                    getDataSet = new wndEXCELCSVOut.getDataSet(prnOutPutDataSet);
                    break;
                case 4:
                    ttl = "売上区分別集計";
                    sheetName = "売上区分別集計表";
                    getDataCount = new wndEXCELCSVOut.getDataCount(ExcelCsvOutPut_getDataCount4);
                    getFieldCount = new wndEXCELCSVOut.getFieldCount(ExcelCsvOutPut_getFieldCount4);
                    getData = new wndEXCELCSVOut.getData(ExcelCsvOutPut_getData4);
                    getDataSet = new wndEXCELCSVOut.getDataSet(prnOutPutDataSet);
                    break;
            }

            wndEXCELCSVOut f = new wndEXCELCSVOut(ttl, sheetName, excelMode, getData, getDataCount, getFieldCount, getDataSet, false, Properties.Resources.sc3, Properties.Resources.Ba, Properties.Resources.Bb, Properties.Resources.Bc, Properties.Resources.info1, Properties.Resources.info2, Properties.Resources.info3, Properties.Resources.info4);
            f.ShowDialog();
        }

        /// <summary>
        /// The export row count is the data row count; the getData routines write a header row at
        /// index 0 ahead of the data rows.
        /// </summary>
        private int ExcelCsvOutPut_getDataCount1()
        {
            return data1.Count();
        }

        private int ExcelCsvOutPut_getFieldCount1()
        {
            // Twelve fixed headers (with an empty spacer at 11) plus one column per menu class,
            // matching the layout of lv1.
            return new List<string>() { "スタッフ名", "技術売上", "店販売上", "指名売上", "新規売上", "フリー売上", "総客", "指名", "新規", "フリー", "客単価", "" }.Count() + subItemClassList.Count();
        }

        /// <summary>
        /// Fills the grid for the staff table: row 0 holds headers and each data1 row follows.
        /// Amounts are written without number formatting, and menu shares as whole numbers without
        /// the % sign.
        /// </summary>
        private Boolean ExcelCsvOutPut_getData1(IWin32Window owner, ref string[,] dataStr, Int32 dataCount, Int32 dataFieldCount, object PB1)
        {
            Boolean result = false;

            System.Windows.Forms.ProgressBar prg = (System.Windows.Forms.ProgressBar)PB1;
            wndEXCELCSVOut f = (wndEXCELCSVOut)owner;

            try
            {
                int n = 0;

                // Exceptions from the progress bar are ignored, so a bar with too small a range
                // does not stop the export.
                try { prg.Value++; } catch { }
                dataStr[n, 0] = "スタッフ名";
                dataStr[n, 1] = "技術売上";
                dataStr[n, 2] = "店販売上";
                dataStr[n, 3] = "指名売上";
                dataStr[n, 4] = "新規売上";
                dataStr[n, 5] = "フリー売上";
                dataStr[n, 6] = "総客";
                dataStr[n, 7] = "指名";
                dataStr[n, 8] = "新規";
                dataStr[n, 9] = "フリー";
                dataStr[n, 10] = "客単価";
                dataStr[n, 11] = "";
                for (int i = 0; i < subItemClassList.Count(); i++)
                {
                    // Menu headers are written in wide form here, while the lv1 column headers use
                    // the narrow form.
                    dataStr[n, 12 + i] = v6.vbStrWide(subItemClassList[i]);
                }
                n++;

                for (int j = 0; j < data1.Count(); j++)
                {
                    try { prg.Value++; } catch { }

                    // Every cell is cleared first, so blank and separator rows export as empty
                    // cells.
                    for (int i = 0; i < ExcelCsvOutPut_getFieldCount1(); i++)
                    {
                        dataStr[n, i] = "";
                    }

                    cs3_wndMainSubClass.DType1 bufferRow = data1[j];

                    if (bufferRow.code.Length > 0)
                    {
                        dataStr[n, 0] = bufferRow.name;

                        if (sys.TaxMode() == cs3_System.TAXMODE.NUKI)
                        {
                            dataStr[n, 1] = bufferRow.tech.amountExcludeTax.ToString();
                            dataStr[n, 2] = bufferRow.sale.amountExcludeTax.ToString();
                            dataStr[n, 3] = bufferRow.nomi.amountExcludeTax.ToString();
                            dataStr[n, 4] = bufferRow.newCust.amountExcludeTax.ToString();
                            dataStr[n, 5] = bufferRow.free.amountExcludeTax.ToString();
                            dataStr[n, 10] = bufferRow.tech.parAmountExcludeTax().ToString();
                        }
                        else
                        {
                            dataStr[n, 1] = bufferRow.tech.amountIncludeTax.ToString();
                            dataStr[n, 2] = bufferRow.sale.amountIncludeTax.ToString();
                            dataStr[n, 3] = bufferRow.nomi.amountIncludeTax.ToString();
                            dataStr[n, 4] = bufferRow.newCust.amountIncludeTax.ToString();
                            dataStr[n, 5] = bufferRow.free.amountIncludeTax.ToString();
                            dataStr[n, 10] = bufferRow.tech.parAmountIncludeTax().ToString();
                        }
                        dataStr[n, 6] = bufferRow.tech.count.ToString();
                        dataStr[n, 7] = bufferRow.nomi.count.ToString();
                        dataStr[n, 8] = bufferRow.newCust.count.ToString();
                        dataStr[n, 9] = bufferRow.free.count.ToString();
                        dataStr[n, 11] = "";

                        int ymWork = 0;
                        for (int i = 0; i < bufferRow.menu.Count(); i++)
                        {
                            ymWork = 0;
                            if (bufferRow.tech.count > 0)
                            {
                                ymWork = (int)Math.Round(bufferRow.menu[i].count / (Decimal)bufferRow.tech.count * 100, MidpointRounding.AwayFromZero);
                            }
                            dataStr[n, 12 + i] = ymWork.ToString();
                        }
                    }

                    n++;

                    Application.DoEvents();

                    // The export window's STOP flag is checked after each row; DoEvents just
                    // before it lets the stop click be handled.
                    if (f.STOP)
                    {
                        break;
                    }
                }
            }
            catch
            {
            }
            return result;
        }




        private int ExcelCsvOutPut_getDataCount2()
        {
            return data2.Count();
        }

        private int ExcelCsvOutPut_getFieldCount2()
        {
            return 4;
        }

        /// <summary>
        /// Motive export in the same shape as lv2. The amount and average per customer are cast to
        /// int, which drops any fraction, so 4,999.6 becomes 4999.
        /// </summary>
        private Boolean ExcelCsvOutPut_getData2(IWin32Window owner, ref string[,] dataStr, Int32 dataCount, Int32 dataFieldCount, object PB1)
        {
            Boolean result = false;

            System.Windows.Forms.ProgressBar prg = (System.Windows.Forms.ProgressBar)PB1;
            wndEXCELCSVOut f = (wndEXCELCSVOut)owner;

            try
            {
                int n = 0;

                try { prg.Value++; } catch { }
                dataStr[n, 0] = "来店動機";
                dataStr[n, 1] = "客数";
                dataStr[n, 2] = "技術売上";
                dataStr[n, 3] = "客単価";
                n++;

                for (int j = 0; j < data2.Count(); j++)
                {
                    try { prg.Value++; } catch { }

                    for (int i = 0; i < ExcelCsvOutPut_getFieldCount2(); i++)
                    {
                        dataStr[n, i] = "";
                    }

                    cs3_wndMainSubClass.DType2 bufferRow = data2[j];

                    if (bufferRow.code.Length > 0)
                    {
                        dataStr[n, 0] = bufferRow.name;
                        dataStr[n, 1] = bufferRow.c.count.ToString();
                        if (sys.TaxMode() == cs3_System.TAXMODE.NUKI)
                        {
                            dataStr[n, 2] = ((int)bufferRow.c.amountExcludeTax).ToString();
                            dataStr[n, 3] = ((int)bufferRow.c.parAmountExcludeTax()).ToString();
                        }
                        else
                        {
                            dataStr[n, 2] = ((int)bufferRow.c.amountIncludeTax).ToString();
                            dataStr[n, 3] = ((int)bufferRow.c.parAmountIncludeTax()).ToString();
                        }
                    }
                    n++;

                    Application.DoEvents();

                    if (f.STOP)
                    {
                        break;
                    }
                }
            }
            catch
            {
            }
            return result;
        }






        private int ExcelCsvOutPut_getDataCount3()
        {
            return data3Prn.Count();
        }

        /// <summary>
        /// With a start of 1 and a period of 6 this gives 6 + 3 − 1 = 8 columns, numbered 0–7.
        /// </summary>
        private int ExcelCsvOutPut_getFieldCount3()
        {
            // Columns 0 and 1 hold the name and the label, and month i goes in column
            // i + 2 - sys.GetStartMonth(), so the first month is in column 2.
            return sys.Period() + 3 - sys.GetStartMonth();
        }

        private Boolean ExcelCsvOutPut_getData3(IWin32Window owner, ref string[,] dataStr, Int32 dataCount, Int32 dataFieldCount, object PB1)
        {
            Boolean result = false;

            System.Windows.Forms.ProgressBar prg = (System.Windows.Forms.ProgressBar)PB1;
            wndEXCELCSVOut f = (wndEXCELCSVOut)owner;

            try
            {
                int n = 0;
                // Offset that moves month i into column i + c; with a start month of 1, c is 1 and
                // month 1 lands in column 2.
                int c = 2 - sys.GetStartMonth();

                try { prg.Value++; } catch { }
                dataStr[n, 0] = "スタッフ名";
                dataStr[n, 1] = "";
                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                {
                    dataStr[n, i + c] = i.ToString("") + "ヶ月";
                }
                n++;

                for (int j = 0; j < data3Prn.Count(); j++)
                {
                    try { prg.Value++; } catch { }

                    for (int i = 0; i < ExcelCsvOutPut_getFieldCount3(); i++)
                    {
                        dataStr[n, i] = "";
                    }

                    cs3_wndMainSubClass.DType3 bufferRow = data3Prn[j];

                    if (bufferRow.code.Length > 0)
                    {
                        // Same choice of row types and labels as lv3_RetrieveVirtualItem, so the
                        // file matches what the screen shows.
                        if (sys.RegularMode())
                        {
                            //過去確固型リピート率
                            if (bufferRow.type == cs3_wndMainSubClass.DType3Type.NEW)
                            {
                                dataStr[n, 0] = bufferRow.name;
                                dataStr[n, 1] = "(新)";
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    dataStr[n, i + c] = bufferRow.newRepeat(i).ToString("0.00") + "%";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB1)
                            {
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    String tmpstr = bufferRow.newCountResult[i].ToString() + "/" + bufferRow.newCount[i].ToString();
                                    dataStr[n, i + c] = "(" + tmpstr + ")";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.MAIN2)
                            {
                                dataStr[n, 1] = "(固)";
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    dataStr[n, i + c] = bufferRow.regularRepeat(i).ToString("0.00") + "%";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB2)
                            {
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    String tmpstr = bufferRow.regularCountResult[i].ToString() + "/" + bufferRow.regularCount[i].ToString();
                                    dataStr[n, i + c] = "(" + tmpstr + ")";
                                }
                            }
                        }
                        else
                        {
                            //通常リピート率
                            if (bufferRow.type == cs3_wndMainSubClass.DType3Type.NEW)
                            {
                                dataStr[n, 0] = bufferRow.name;
                                dataStr[n, 1] = "(新)";
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    dataStr[n, i + c] = bufferRow.newRepeat(i).ToString("0.00") + "%";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB1)
                            {
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    String tmpstr = bufferRow.newCountResult[i].ToString() + "/" + bufferRow.newCount[i].ToString();
                                    dataStr[n, i + c] = "(" + tmpstr + ")";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.MAIN2)
                            {
                                dataStr[n, 1] = "(再)";
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    dataStr[n, i + c] = bufferRow.repRepeat(i).ToString("0.00") + "%";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB2)
                            {
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    String tmpstr = bufferRow.repCountResult[i].ToString() + "/" + bufferRow.repCount[i].ToString();
                                    dataStr[n, i + c] = "(" + tmpstr + ")";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.MAIN3)
                            {
                                dataStr[n, 1] = "(固)";
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    dataStr[n, i + c] = bufferRow.regularRepeat(i).ToString("0.00") + "%";
                                }
                            }
                            else if (bufferRow.type == cs3_wndMainSubClass.DType3Type.SUB3)
                            {
                                for (int i = sys.GetStartMonth(); i < sys.Period() + 1; i++)
                                {
                                    String tmpstr = bufferRow.regularCountResult[i].ToString() + "/" + bufferRow.regularCount[i].ToString();
                                    dataStr[n, i + c] = "(" + tmpstr + ")";
                                }
                            }
                        }
                    }
                    n++;

                    Application.DoEvents();

                    if (f.STOP)
                    {
                        break;
                    }
                }
            }
            catch
            {
            }
            return result;
        }







        private int ExcelCsvOutPut_getDataCount4()
        {
            return data4.Count();
        }

        private int ExcelCsvOutPut_getFieldCount4()
        {
            return 2;
        }

        /// <summary>
        /// Payment-kind export. Unlike the staff export, amounts go through setNumStringTxt2 here,
        /// as on screen.
        /// </summary>
        private Boolean ExcelCsvOutPut_getData4(IWin32Window owner, ref string[,] dataStr, Int32 dataCount, Int32 dataFieldCount, object PB1)
        {
            Boolean result = false;

            System.Windows.Forms.ProgressBar prg = (System.Windows.Forms.ProgressBar)PB1;
            wndEXCELCSVOut f = (wndEXCELCSVOut)owner;

            try
            {
                int n = 0;

                try { prg.Value++; } catch { }
                dataStr[n, 0] = "売区";
                dataStr[n, 1] = "金額(税込)";
                n++;

                for (int j = 0; j < data4.Count(); j++)
                {
                    try { prg.Value++; } catch { }

                    for (int i = 0; i < ExcelCsvOutPut_getFieldCount4(); i++)
                    {
                        dataStr[n, i] = "";
                    }

                    cs3_wndMainSubClass.DType4 bufferRow = data4[j];

                    if (bufferRow.name.Length > 0)
                    {
                        dataStr[n, 0] = bufferRow.name;
                        dataStr[n, 1] = v6.setNumStringTxt2(bufferRow.amount);
                    }
                    n++;

                    Application.DoEvents();

                    if (f.STOP)
                    {
                        break;
                    }
                }
            }
            catch
            {
            }
            return result;
        }


        /// <summary>
        /// Disposes the components container when it exists, then lets the base Form release its
        /// controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates the controls, sets their layout and wires the list view and button events. The
        /// constructor later overrides several of these values, including the form and Label2 text,
        /// panel1's docking and visibility, and all three splitter distances.
        /// </summary>
        private void InitializeComponent()
        {
            Label2 = new Label();
            Button6 = new Button();
            Button5 = new Button();
            Button4 = new Button();
            Button3 = new Button();
            Button7 = new Button();
            Button2 = new Button();
            panel1 = new Panel();
            button9 = new Button();
            panelLbl = new Label();
            panelPB = new ProgressBar();
            button10 = new Button();
            button11 = new Button();
            textBox1 = new TextBox();
            splitContainer1 = new SplitContainer();
            lv1 = new LVSearch();
            splitContainer2 = new SplitContainer();
            label1 = new Label();
            lv2 = new LVSearch();
            splitContainer3 = new SplitContainer();
            label3 = new Label();
            lv3 = new LVSearch();
            label4 = new Label();
            lv4 = new LVSearch();
            button1 = new Button();
            panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)splitContainer1).BeginInit();
            splitContainer1.Panel1.SuspendLayout();
            splitContainer1.Panel2.SuspendLayout();
            splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)splitContainer2).BeginInit();
            splitContainer2.Panel1.SuspendLayout();
            splitContainer2.Panel2.SuspendLayout();
            splitContainer2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)splitContainer3).BeginInit();
            splitContainer3.Panel1.SuspendLayout();
            splitContainer3.Panel2.SuspendLayout();
            splitContainer3.SuspendLayout();
            SuspendLayout();
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.BackColor = Color.Transparent;
            Label2.Font = new Font("ＭＳ ゴシック", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Label2.ForeColor = Color.RoyalBlue;
            Label2.Location = new Point(7, 7);
            Label2.Name = "Label2";
            Label2.Size = new Size(93, 16);
            Label2.TabIndex = 88;
            Label2.Text = "請求一覧表";
            // 
            // Button6
            // 
            Button6.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            Button6.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button6.Location = new Point(938, 3);
            Button6.Name = "Button6";
            Button6.Size = new Size(37, 20);
            Button6.TabIndex = 93;
            Button6.Text = "9";
            Button6.UseVisualStyleBackColor = true;
            Button6.Click += Button6_Click;
            // 
            // Button5
            // 
            Button5.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            Button5.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button5.Location = new Point(897, 3);
            Button5.Name = "Button5";
            Button5.Size = new Size(37, 20);
            Button5.TabIndex = 92;
            Button5.Text = "10";
            Button5.UseVisualStyleBackColor = true;
            Button5.Click += Button5_Click;
            // 
            // Button4
            // 
            Button4.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            Button4.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button4.Location = new Point(856, 3);
            Button4.Name = "Button4";
            Button4.Size = new Size(37, 20);
            Button4.TabIndex = 91;
            Button4.Text = "11";
            Button4.UseVisualStyleBackColor = true;
            Button4.Click += Button4_Click;
            // 
            // Button3
            // 
            Button3.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            Button3.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button3.Location = new Point(816, 3);
            Button3.Name = "Button3";
            Button3.Size = new Size(37, 20);
            Button3.TabIndex = 90;
            Button3.Text = "12";
            Button3.UseVisualStyleBackColor = true;
            Button3.Click += Button3_Click;
            // 
            // Button7
            // 
            Button7.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            Button7.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button7.Location = new Point(10, 635);
            Button7.Name = "Button7";
            Button7.Size = new Size(81, 25);
            Button7.TabIndex = 96;
            Button7.Text = "F1:出力";
            Button7.UseVisualStyleBackColor = true;
            Button7.Click += Button7_Click;
            // 
            // Button2
            // 
            Button2.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            Button2.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            Button2.Location = new Point(882, 635);
            Button2.Name = "Button2";
            Button2.Size = new Size(92, 25);
            Button2.TabIndex = 95;
            Button2.Text = "F9:閉じる";
            Button2.UseVisualStyleBackColor = true;
            Button2.Click += Button2_Click;
            // 
            // panel1
            // 
            panel1.Controls.Add(button9);
            panel1.Controls.Add(panelLbl);
            panel1.Controls.Add(panelPB);
            panel1.Location = new Point(859, 12);
            panel1.Name = "panel1";
            panel1.Size = new Size(219, 155);
            panel1.TabIndex = 324;
            panel1.Resize += panel1_Resize;
            // 
            // button9
            // 
            button9.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            button9.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            button9.Location = new Point(113, 116);
            button9.Name = "button9";
            button9.Size = new Size(92, 25);
            button9.TabIndex = 96;
            button9.Text = "F9:中止";
            button9.UseVisualStyleBackColor = true;
            button9.Click += button9_Click;
            // 
            // panelLbl
            // 
            panelLbl.AutoSize = true;
            panelLbl.BackColor = Color.Transparent;
            panelLbl.Font = new Font("ＭＳ ゴシック", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            panelLbl.ForeColor = Color.RoyalBlue;
            panelLbl.Location = new Point(20, 34);
            panelLbl.Name = "panelLbl";
            panelLbl.Size = new Size(110, 16);
            panelLbl.TabIndex = 17;
            panelLbl.Text = "取得中・・・";
            // 
            // panelPB
            // 
            panelPB.Location = new Point(23, 68);
            panelPB.Name = "panelPB";
            panelPB.Size = new Size(71, 14);
            panelPB.TabIndex = 0;
            // 
            // button10
            // 
            button10.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            button10.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            button10.Location = new Point(776, 3);
            button10.Name = "button10";
            button10.Size = new Size(37, 20);
            button10.TabIndex = 326;
            button10.Text = "14";
            button10.UseVisualStyleBackColor = true;
            button10.Click += button10_Click;
            // 
            // button11
            // 
            button11.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            button11.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            button11.Location = new Point(736, 3);
            button11.Name = "button11";
            button11.Size = new Size(37, 20);
            button11.TabIndex = 327;
            button11.Text = "B";
            button11.UseVisualStyleBackColor = true;
            button11.Click += button11_Click;
            // 
            // textBox1
            // 
            textBox1.BorderStyle = BorderStyle.FixedSingle;
            textBox1.Location = new Point(34, 48);
            textBox1.Name = "textBox1";
            textBox1.Size = new Size(100, 19);
            textBox1.TabIndex = 328;
            // 
            // splitContainer1
            // 
            splitContainer1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            splitContainer1.Location = new Point(10, 29);
            splitContainer1.Name = "splitContainer1";
            splitContainer1.Orientation = Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            splitContainer1.Panel1.Controls.Add(lv1);
            // 
            // splitContainer1.Panel2
            // 
            splitContainer1.Panel2.Controls.Add(splitContainer2);
            splitContainer1.Size = new Size(963, 600);
            splitContainer1.SplitterDistance = 321;
            splitContainer1.TabIndex = 338;
            splitContainer1.SplitterMoved += splitContainer1_SplitterMoved;
            // 
            // lv1
            // 
            lv1.Dock = DockStyle.Fill;
            lv1.Location = new Point(0, 0);
            lv1.Name = "lv1";
            lv1.Size = new Size(963, 321);
            lv1.TabIndex = 0;
            lv1.UseCompatibleStateImageBehavior = false;
            lv1.VirtualSelectedItems = null;
            lv1.TopIndexChanged += new LVSearch._TopIndexChanged(lv1_TopIndexChanged);
            lv1.ColumnWidthChanged += new ColumnWidthChangedEventHandler(lv1_ColumnWidthChanged);
            lv1.RetrieveVirtualItem += new RetrieveVirtualItemEventHandler(lv1_RetrieveVirtualItem);
            lv1.MouseClick += new MouseEventHandler(lv1_MouseClick);
            lv1.MouseDoubleClick += new MouseEventHandler(lv1_MouseDoubleClick);
            // 
            // splitContainer2
            // 
            splitContainer2.Dock = DockStyle.Fill;
            splitContainer2.Location = new Point(0, 0);
            splitContainer2.Name = "splitContainer2";
            // 
            // splitContainer2.Panel1
            // 
            splitContainer2.Panel1.Controls.Add(label1);
            splitContainer2.Panel1.Controls.Add(lv2);
            splitContainer2.Panel1MinSize = 5;
            // 
            // splitContainer2.Panel2
            // 
            splitContainer2.Panel2.Controls.Add(splitContainer3);
            splitContainer2.Size = new Size(963, 275);
            splitContainer2.SplitterDistance = 321;
            splitContainer2.TabIndex = 0;
            splitContainer2.SplitterMoved += splitContainer2_SplitterMoved;
            // 
            // label1
            // 
            label1.BackColor = Color.Transparent;
            label1.Dock = DockStyle.Top;
            label1.Font = new Font("ＭＳ ゴシック", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label1.ForeColor = Color.RoyalBlue;
            label1.Location = new Point(0, 0);
            label1.Name = "label1";
            label1.Size = new Size(321, 16);
            label1.TabIndex = 89;
            label1.Text = "新規客";
            // 
            // lv2
            // 
            lv2.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            lv2.Location = new Point(0, 19);
            lv2.Name = "lv2";
            lv2.Size = new Size(321, 256);
            lv2.TabIndex = 0;
            lv2.UseCompatibleStateImageBehavior = false;
            lv2.VirtualSelectedItems = null;
            lv2.TopIndexChanged += new LVSearch._TopIndexChanged(lv2_TopIndexChanged);
            lv2.ColumnWidthChanged += new ColumnWidthChangedEventHandler(lv2_ColumnWidthChanged);
            lv2.RetrieveVirtualItem += new RetrieveVirtualItemEventHandler(lv2_RetrieveVirtualItem);
            lv2.MouseClick += new MouseEventHandler(lv2_MouseClick);
            lv2.MouseDoubleClick += new MouseEventHandler(lv2_MouseDoubleClick);
            // 
            // splitContainer3
            // 
            splitContainer3.Dock = DockStyle.Fill;
            splitContainer3.Location = new Point(0, 0);
            splitContainer3.Name = "splitContainer3";
            // 
            // splitContainer3.Panel1
            // 
            splitContainer3.Panel1.Controls.Add(label3);
            splitContainer3.Panel1.Controls.Add(lv3);
            // 
            // splitContainer3.Panel2
            // 
            splitContainer3.Panel2.Controls.Add(label4);
            splitContainer3.Panel2.Controls.Add(lv4);
            splitContainer3.Panel2MinSize = 5;
            splitContainer3.Size = new Size(638, 275);
            splitContainer3.SplitterDistance = 212;
            splitContainer3.TabIndex = 0;
            splitContainer3.SplitterMoved += splitContainer3_SplitterMoved;
            // 
            // label3
            // 
            label3.BackColor = Color.Transparent;
            label3.Dock = DockStyle.Top;
            label3.Font = new Font("ＭＳ ゴシック", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label3.ForeColor = Color.RoyalBlue;
            label3.Location = new Point(0, 0);
            label3.Name = "label3";
            label3.Size = new Size(212, 16);
            label3.TabIndex = 90;
            label3.Text = "リピート率";
            // 
            // lv3
            // 
            lv3.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            lv3.Location = new Point(3, 19);
            lv3.Name = "lv3";
            lv3.Size = new Size(207, 256);
            lv3.TabIndex = 0;
            lv3.UseCompatibleStateImageBehavior = false;
            lv3.VirtualSelectedItems = null;
            lv3.TopIndexChanged += new LVSearch._TopIndexChanged(lv3_TopIndexChanged);
            lv3.ColumnWidthChanged += new ColumnWidthChangedEventHandler(lv3_ColumnWidthChanged);
            lv3.RetrieveVirtualItem += new RetrieveVirtualItemEventHandler(lv3_RetrieveVirtualItem);
            lv3.MouseClick += new MouseEventHandler(lv3_MouseClick);
            lv3.MouseDoubleClick += new MouseEventHandler(lv3_MouseDoubleClick);
            // 
            // label4
            // 
            label4.BackColor = Color.Transparent;
            label4.Dock = DockStyle.Top;
            label4.Font = new Font("ＭＳ ゴシック", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            label4.ForeColor = Color.RoyalBlue;
            label4.Location = new Point(0, 0);
            label4.Name = "label4";
            label4.Size = new Size(422, 16);
            label4.TabIndex = 91;
            label4.Text = "売上区分別集計";
            // 
            // lv4
            // 
            lv4.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            lv4.Location = new Point(0, 19);
            lv4.Name = "lv4";
            lv4.Size = new Size(422, 256);
            lv4.TabIndex = 0;
            lv4.UseCompatibleStateImageBehavior = false;
            lv4.VirtualSelectedItems = null;
            lv4.TopIndexChanged += new LVSearch._TopIndexChanged(lv4_TopIndexChanged);
            lv4.ColumnWidthChanged += new ColumnWidthChangedEventHandler(lv4_ColumnWidthChanged);
            lv4.RetrieveVirtualItem += new RetrieveVirtualItemEventHandler(lv4_RetrieveVirtualItem);
            lv4.MouseClick += new MouseEventHandler(lv4_MouseClick);
            lv4.MouseDoubleClick += new MouseEventHandler(lv4_MouseDoubleClick);
            // 
            // button1
            // 
            button1.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            button1.Font = new Font("MS UI Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(128)));
            button1.Location = new Point(757, 635);
            button1.Name = "button1";
            button1.Size = new Size(123, 25);
            button1.TabIndex = 339;
            button1.Text = "F6:新しい集計";
            button1.UseVisualStyleBackColor = true;
            button1.Click += button1_Click;
            // 
            // cs3_wndMainView
            // 
            AutoScaleDimensions = new SizeF(96F, 96F);
            AutoScaleMode = AutoScaleMode.Dpi;
            BackColor = Color.Azure;
            ClientSize = new Size(985, 665);
            Controls.Add(panel1);
            Controls.Add(Button6);
            Controls.Add(Button5);
            Controls.Add(Button4);
            Controls.Add(Button3);
            Controls.Add(Label2);
            Controls.Add(button11);
            Controls.Add(button10);
            Controls.Add(splitContainer1);
            Controls.Add(textBox1);
            Controls.Add(button1);
            Controls.Add(Button7);
            Controls.Add(Button2);
            MinimumSize = new Size(900, 492);
            Name = "cs3_wndMainView";
            StartPosition = FormStartPosition.Manual;
            Text = "wndPaymentMonitorView";
            panel1.ResumeLayout(false);
            panel1.PerformLayout();
            splitContainer1.Panel1.ResumeLayout(false);
            splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)splitContainer1).EndInit();
            splitContainer1.ResumeLayout(false);
            splitContainer2.Panel1.ResumeLayout(false);
            splitContainer2.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)splitContainer2).EndInit();
            splitContainer2.ResumeLayout(false);
            splitContainer3.Panel1.ResumeLayout(false);
            splitContainer3.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)splitContainer3).EndInit();
            splitContainer3.ResumeLayout(false);
            ResumeLayout(false);
            PerformLayout();
        }

        internal Label Label2;
        internal Button Button6;
        internal Button Button5;
        internal Button Button4;
        internal Button Button3;
        internal Button Button7;
        internal Button Button2;
        internal Panel panel1;
        internal Button button9;
        internal Label panelLbl;
        internal ProgressBar panelPB;
        internal Button button10;
        internal Button button11;
        /// <summary>
        /// Receives focus after most actions through focus(), so the list views do not keep
        /// keyboard focus.
        /// </summary>
        private TextBox textBox1;
        private SplitContainer splitContainer1;
        private SplitContainer splitContainer2;
        /// <summary>
        /// Switched to virtual mode by dbOpen once data1 is ready; from then on its rows come only
        /// from lv1_RetrieveVirtualItem.
        /// </summary>
        private LVSearch lv1;
        private LVSearch lv2;
        private SplitContainer splitContainer3;
        private LVSearch lv3;
        private LVSearch lv4;
        internal Label label1;
        internal Label label3;
        internal Label label4;
        internal Button button1;
    }
}
