/*
 * Defines the first item classification as a code and name, reads every row of the [ItemClass1]
 * table ordered by [CODEINDEX], and looks entries up by code. All construction passes through the
 * two-string Set, so each object starts with an empty d list. Get fills the list that callers then
 * hand to Find, including the item loader, which resolves each item's class code this way.
 */
namespace hm6 {
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Windows.Forms;

  /// <summary>品区分１クラス</summary>
  public class cs3_ItemClass1 {
    #region member
    /// <summary>code</summary>
    private _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();
    /// <summary>mdb</summary>
    private _020_mdb db = _020_mdb.Instance();

    #endregion

    #region 品区分１構造体定義
    /// <summary>品区分１構造体</summary>
    /// <returns>品区分１</returns>
    public class ItemClass1 {
      /// <summary>品区分１コード</summary>
      public string code { get; set; }
      /// <summary>品区分１名称</summary>
      public string name { get; set; }

      /// <summary>配列保存用</summary>
      public List<cs3_Uri.Sub> d { get; set; }
    }
    #endregion

    #region 品区分１構造体定義
    /// <summary>品区分１Set</summary>
    /// <param name="code">品区分１コード</param>
    /// <param name="name">品区分１名称</param>
    /// <returns>品区分１</returns>
    public ItemClass1 Set(string code, string name) {
      // Every new object gets its own empty d list.
      return new ItemClass1 { code = code, name = name, d = new List<cs3_Uri.Sub>() };
    }

    /// <summary>品区分１Set(複製用)</summary>
    /// <param name="d">品区分１</param>
    /// <returns>品区分１</returns>
    public ItemClass1 Set(ItemClass1 d) {
      // Only code and name are copied; the source's d contents are not carried over, and a null
      // source throws.
      return this.Set(d.code, d.name);
    }

    /// <summary>品区分１インスタンス</summary>
    /// <returns>品区分１</returns>
    public ItemClass1 Init() {
      return this.Set(string.Empty, string.Empty);
    }
    #endregion

    #region 品区分１リスト取得
    /// <summary>品区分１リスト取得</summary>
    /// <param name="pb">ProgressBar</param>
    /// <returns>品区分１リスト</returns>
    public List<ItemClass1> Get(ProgressBar pb) {
      var list = new List<ItemClass1>();

      // A null pb is allowed. Otherwise the bar is hidden and then stepped once per row until it
      // reaches Maximum.
      if (!(pb is null)) {
        pb.Visible = false;
        pb.Refresh();
      }

      // Any exception during connecting or reading ends the load, and the rows collected so far
      // are returned.
      try {
        using (var dt = new System.Data.DataTable()) {
          using (var cmd = db.Cn.CreateCommand())
          using (var da = new System.Data.OleDb.OleDbDataAdapter(cmd)) {
            cmd.CommandText = "SELECT * FROM [ItemClass1] ORDER BY [CODEINDEX]";
            da.Fill(dt);
            foreach (System.Data.DataRow r in dt.Rows) {
              {
                if (!(pb is null)) {
                  if (pb.Value < pb.Maximum) {
                    pb.Value += 1;
                    pb.Refresh();
                  }
                }
                list.Add(this.Set(
                v6.srTrim(r["Code"]),
                v6.srTrim(r["Name"])
                ));
              }
            }
          }
        }
      } catch (Exception) {
      }

      return list;
    }
    #endregion

    #region 品区分１リスト検索(FindCode)
    /// <summary>品区分１リスト検索(FindCode)</summary>
    /// <param name="code">品区分１コード</param>
    /// <param name="d">品区分１リスト</param>
    /// <returns>品区分１</returns>
    public ItemClass1 Find(string code, List<ItemClass1> d) {
      ItemClass1 r = this.Init();

      // The first entry with an exactly equal code wins; string.Equals compares ordinally and is
      // case-sensitive.
      ItemClass1 ans = d.FirstOrDefault(x => x.code.Equals(code));
      if (!(ans is null)) {
        // Unlike the item lookup, this returns the listed instance itself rather than a copy, so
        // edits to it change the list entry. With no match, the empty Init object is returned.
        r = ans;
      }

      return r;
    }
    #endregion
  }
}
