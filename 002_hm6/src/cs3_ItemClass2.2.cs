/*
 * Defines the second item classification as a code and name, loads all rows of the [ItemClass2]
 * table ordered by [CODEINDEX], and finds an entry by code. Item loading depends on the list from
 * Get: each item row's class-2 code is passed with that list to Find. The two-string Set is the
 * only place objects are created, so each gets an empty d list.
 */
namespace hm6 {
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Windows.Forms;

  /// <summary>品区分２クラス</summary>
  public class cs3_ItemClass2 {
    #region member
    /// <summary>code</summary>
    private _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();
    /// <summary>mdb</summary>
    private _020_mdb db = _020_mdb.Instance();

    #endregion

    #region 品区分２構造体定義
    /// <summary>品区分２構造体</summary>
    /// <returns>品区分２</returns>
    public class ItemClass2 {
      /// <summary>品区分２コード</summary>
      public string code { get; set; }
      /// <summary>品区分２名称</summary>
      public string name { get; set; }

      /// <summary>配列保存用</summary>
      public List<cs3_Uri.Sub> d { get; set; }
    }
    #endregion

    #region 品区分２構造体定義
    /// <summary>品区分２Set</summary>
    /// <param name="code">品区分２コード</param>
    /// <param name="name">品区分２名称</param>
    /// <returns>品区分２</returns>
    public ItemClass2 Set(string code, string name) {
      // A new empty d list is made for every object, so no two objects share one.
      return new ItemClass2 {
        code = code,
        name = name,
        d = new List<cs3_Uri.Sub>()
      };
    }

    /// <summary>品区分２Set(複製用)</summary>
    /// <param name="d">品区分２</param>
    /// <returns>品区分２</returns>
    public ItemClass2 Set(ItemClass2 d) {
      // The copy carries only code and name; a null argument throws when its code is read.
      return this.Set(d.code, d.name);
    }

    /// <summary>品区分２インスタンス</summary>
    /// <returns>品区分２</returns>
    public ItemClass2 Init() {
      // This blank entry is what Find returns when no code matches.
      return this.Set(string.Empty, string.Empty);
    }
    #endregion

    #region 品区分２リスト取得
    /// <summary>品区分２リスト取得</summary>
    /// <param name="pb">ProgressBar</param>
    /// <returns>品区分２リスト</returns>
    public List<ItemClass2> Get(ProgressBar pb) {
      var list = new List<ItemClass2>();

      // pb may be null. When it is given, it is hidden first and then advanced per row without
      // ever going past Maximum.
      if (!(pb is null)) {
        pb.Visible = false;
        pb.Refresh();
      }

      // An exception anywhere in the load is swallowed, and the entries read before it are
      // returned.
      try {
        using (var dt = new System.Data.DataTable()) {
          using (var cmd = db.Cn.CreateCommand())
          using (var da = new System.Data.OleDb.OleDbDataAdapter(cmd)) {
            cmd.CommandText = "SELECT * FROM [ItemClass2] ORDER BY [CODEINDEX]";
            da.Fill(dt);
            foreach (System.Data.DataRow r in dt.Rows) {
              {
                if (!(pb is null)) {
                  if (pb.Value < pb.Maximum) {
                    pb.Value += 1;
                    pb.Refresh();
                  }
                }
                // Code and Name are passed through v6.srTrim before they are stored.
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

    #region 品区分２リスト検索(FindCode)
    /// <summary>品区分２リスト検索(FindCode)</summary>
    /// <param name="code">品区分２コード</param>
    /// <param name="d">品区分２リスト</param>
    /// <returns>品区分２</returns>
    public ItemClass2 Find(string code, List<ItemClass2> d) {
      ItemClass2 r = this.Init();

      // The match is ordinal and case-sensitive, and the first one in list order is taken. The
      // listed object itself is returned, not a copy.
      ItemClass2 ans = d.FirstOrDefault(x => x.code.Equals(code));
      if (!(ans is null)) {
        r = ans;
      }

      return r;
    }
    #endregion
  }
}
