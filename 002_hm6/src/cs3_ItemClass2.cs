using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using _900VB6LIKEMODULES;
using System.Windows.Forms;
using System.Data.OleDb;

namespace hm6
{
    /// <summary>
    /// Category-2 list built fresh from the database on each Get. Unlike the cache in _020_mdb, it
    /// includes every ItemClass1Code.
    /// </summary>
    public class cs3_ItemClass2
    {
        private _900_VB6Modules v6 = new _900_VB6Modules();

        private _020_mdb db = _020_mdb.Instance();

        private cs3_ItemClass1 ic1 = new cs3_ItemClass1();

        /// <summary>
        /// d collects sales rows per category and always starts empty.
        /// </summary>
        public class ItemClass2
        {
            public string code { get; set; }
            public string name { get; set; }
            public cs3_ItemClass1.ItemClass1 itemClass1 { get; set; }
            public List<cs3_Uri.Sub> d { get; set; }
        }

        /// <summary>
        /// The parent category is copied through ic1.Set, so the result does not share that object
        /// with the list it came from.
        /// </summary>
        public ItemClass2 Set(string code, string name, cs3_ItemClass1.ItemClass1 itemclass1)
        {
            return new ItemClass2
            {
                code = code,
                name = name,
                itemClass1 = ic1.Set(itemclass1),
                d = new List<cs3_Uri.Sub>(),
            };
        }
        /// <summary>
        /// This copies code, name and parent only. The d list of the source is not carried over,
        /// and the result gets a new empty list.
        /// </summary>
        public ItemClass2 Set(ItemClass2 d)
        {
            return Set(d.code, d.name, d.itemClass1);
        }
        public ItemClass2 Init()
        {
            return Set("", "", ic1.Init());
        }

        public List<ItemClass2> Get(ProgressBar pb, List<cs3_ItemClass1.ItemClass1> ic1list)
        {
            List<ItemClass2> list = new List<ItemClass2>();

            if (pb != null)
            {
                // The bar is hidden but still advanced. The Maximum check keeps Value from going
                // past its limit, which would throw.
                pb.Visible = false;
                pb.Refresh();
            }

            try
            {
                using (DataTable dt = new DataTable())
                {
                    using (OleDbCommand cm = db.Cn.CreateCommand())
                    {
                        using (OleDbDataAdapter da = new OleDbDataAdapter(cm))
                        {
                            cm.CommandText = "SELECT * FROM [ItemClass2] ORDER BY [CODEINDEX]";

                            da.Fill(dt);

                            foreach (DataRow dr in dt.Rows)
                            {
                                if (pb != null)
                                {
                                    if (pb.Value < pb.Maximum)
                                    {
                                        pb.Value++;
                                        pb.Refresh();
                                    }
                                }

                                // A parent code that is not in ic1list gives whatever ic1.Find
                                // returns for a missing code.
                                list.Add(Set(v6.srTrim(dr["Code"]), v6.srTrim(dr["Name"]), ic1.Find(v6.srTrim(dr["ItemClass1Code"]), ic1list)));
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
            }
            return list;
        }

        /// <summary>
        /// Returns a blank category when no code matches, never null. When several codes match, the
        /// first one wins.
        /// </summary>
        public ItemClass2 Find(string code, List<ItemClass2> d)
        {
            ItemClass2 r = Init();
            ItemClass2 ans = d.FirstOrDefault(x => x.code.Equals(code));
            if (ans != null)
            {
                r = ans;
            }
            return r;
        }
    }
}
