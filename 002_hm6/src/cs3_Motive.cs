/*
 * Defines memo entries as a code and name, reads them from the [Motive] table ordered by
 * [CODEINDEX], and finds them by code. The remark loader passes the list from Get to Find to
 * attach a memo to each remark. Init supplies the blank memo used when a code is absent.
 * Construction always goes through the two-string Set, which gives each object an empty d list.
 */
namespace hm6 {
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Windows.Forms;

  /// <summary>メモクラス</summary>
  public class cs3_Motive {
    #region member
    /// <summary>code</summary>
    private _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();
    /// <summary>mdb</summary>
    private _020_mdb db = _020_mdb.Instance();

    #endregion

    #region メモ構造体定義
    /// <summary>メモ構造体</summary>
    /// <returns>メモ</returns>
    public class Motive {
      /// <summary>メモコード</summary>
      public string code { get; set; }
      /// <summary>メモ名称</summary>
      public string name { get; set; }

      /// <summary>配列保存用</summary>
      public List<cs3_Uri.Sub> d { get; set; }
    }
    #endregion

    #region メモ構造体定義
    /// <summary>メモSet</summary>
    /// <param name="code">メモコード</param>
    /// <param name="name">メモ名称</param>
    /// <returns>メモ</returns>
    public Motive Set(string code, string name) {
      // Each memo is created with its own empty d list.
      return new Motive {
        code = code,
        name = name,
        d = new List<cs3_Uri.Sub>()
      };
    }

    /// <summary>メモSet(複製用)</summary>
    /// <param name="d">メモ</param>
    /// <returns>メモ</returns>
    public Motive Set(Motive d) {
      // The remark class uses this to copy a memo; only code and name carry over.
      return this.Set(d.code, d.name);
    }

    /// <summary>メモインスタンス</summary>
    /// <returns>メモ</returns>
    public Motive Init() {
      return this.Set(string.Empty, string.Empty);
    }
    #endregion

    #region メモリスト取得
    /// <summary>メモリスト取得</summary>
    /// <param name="pb">ProgressBar</param>
    /// <returns>メモリスト</returns>
    public List<Motive> Get(ProgressBar pb) {
      var list = new List<Motive>();

      // pb is optional. When present, it is hidden and then stepped once per row, stopping at
      // Maximum.
      if (!(pb is null)) {
        pb.Visible = false;
        pb.Refresh();
      }

      // If opening, filling or reading fails, the exception is swallowed and the memos gathered so
      // far are returned.
      try {
        using (var dt = new System.Data.DataTable()) {
          using (var cmd = db.Cn.CreateCommand())
          using (var da = new System.Data.OleDb.OleDbDataAdapter(cmd)) {
            cmd.CommandText = "SELECT * FROM [Motive] ORDER BY [CODEINDEX]";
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

    #region メモリスト検索(FindCode)
    /// <summary>メモリスト検索(FindCode)</summary>
    /// <param name="code">メモコード</param>
    /// <param name="d">メモリスト</param>
    /// <returns>メモ</returns>
    public Motive Find(string code, List<Motive> d) {
      Motive r = this.Init();

      // The match is ordinal, and with duplicate codes the first in table order is returned.
      Motive ans = d.FirstOrDefault(x => x.code.Equals(code));
      if (!(ans is null)) {
        // The list's own instance is returned, so callers that must not share it, such as the
        // remark Set, copy it.
        r = ans;
      }

      return r;
    }
    #endregion
  }
}
